using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;

namespace WindowsApplication1.My
{
	[GeneratedCode("MyTemplate", "8.0.0.0"), EditorBrowsable(EditorBrowsableState.Never)]
	internal class MyApplication : WindowsFormsApplicationBase
	{
		[STAThread, DebuggerHidden, EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static void Main(string[] Args)
		{
			MyProject.Application.Run(Args);
		}

		[DebuggerStepThrough]
		public MyApplication() : base(AuthenticationMode.Windows)
		{
			this.IsSingleInstance = false;
			this.EnableVisualStyles = true;
			this.SaveMySettingsOnExit = true;
			this.ShutdownStyle = ShutdownMode.AfterMainFormCloses;
		}

		[DebuggerStepThrough]
		protected override void OnCreateMainForm()
		{
			this.MainForm = new global::WindowsApplication1.Form1();
		}
	}
}
namespace WindowsApplication1.My
{
	[GeneratedCode("MyTemplate", "8.0.0.0"), HideModuleName, StandardModule]
	internal sealed class MyProject
	{
		private static readonly Computer m_Computer = new Computer();

		private static readonly MyApplication m_Application = new MyApplication();

		[HelpKeyword("My.Computer")]
		internal static Computer Computer
		{
			[DebuggerHidden]
			get
			{
				return WindowsApplication1.My.MyProject.m_Computer;
			}
		}

		[HelpKeyword("My.Application")]
		internal static MyApplication Application
		{
			[DebuggerHidden]
			get
			{
				return WindowsApplication1.My.MyProject.m_Application;
			}
		}
	}
}
