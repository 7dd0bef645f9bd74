using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Configuration;
using System.Diagnostics;
using System.Globalization;
using System.Resources;

namespace WindowsApplication1.My.Resources
{
	[GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), DebuggerNonUserCode, HideModuleName, StandardModule]
	internal sealed class Resources
	{
		private static ResourceManager resourceMan;

		private static CultureInfo resourceCulture;

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals(WindowsApplication1.My.Resources.Resources.resourceMan, null))
				{
					ResourceManager resourceManager = new ResourceManager("WindowsApplication1.Resources", typeof(WindowsApplication1.My.Resources.Resources).Assembly);
					WindowsApplication1.My.Resources.Resources.resourceMan = resourceManager;
				}
				return WindowsApplication1.My.Resources.Resources.resourceMan;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static CultureInfo Culture
		{
			get
			{
				return WindowsApplication1.My.Resources.Resources.resourceCulture;
			}
			set
			{
				WindowsApplication1.My.Resources.Resources.resourceCulture = value;
			}
		}
	}
}
namespace WindowsApplication1.My
{
	[GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), EditorBrowsable(EditorBrowsableState.Advanced)]
	internal sealed class MySettings : ApplicationSettingsBase
	{
		private static bool addedHandler;

		private static object addedHandlerLockObject = new object();

		private static MySettings defaultInstance = (MySettings)SettingsBase.Synchronized(new MySettings());

		public static MySettings Default
		{
			get
			{
				if (!WindowsApplication1.My.MySettings.addedHandler)
				{
					object obj = WindowsApplication1.My.MySettings.addedHandlerLockObject;
					ObjectFlowControl.CheckForSyncLockOnValueType(obj);
					lock (obj)
					{
						if (!WindowsApplication1.My.MySettings.addedHandler)
						{
							MyProject.Application.Shutdown += new ShutdownEventHandler(WindowsApplication1.My.MySettings.AutoSaveSettings);
							WindowsApplication1.My.MySettings.addedHandler = true;
						}
					}
				}
				return WindowsApplication1.My.MySettings.defaultInstance;
			}
		}

		[DebuggerNonUserCode, EditorBrowsable(EditorBrowsableState.Advanced)]
		private static void AutoSaveSettings(object sender, EventArgs e)
		{
			if (MyProject.Application.SaveMySettingsOnExit)
			{
				WindowsApplication1.My.MySettingsProperty.Settings.Save();
			}
		}

		[DebuggerNonUserCode]
		public MySettings()
		{
		}
	}
}
namespace WindowsApplication1.My
{
	[HideModuleName, DebuggerNonUserCode, StandardModule]
	internal sealed class MySettingsProperty
	{
		[HelpKeyword("My.Settings")]
		internal static MySettings Settings
		{
			get
			{
				return MySettings.Default;
			}
		}
	}
}
