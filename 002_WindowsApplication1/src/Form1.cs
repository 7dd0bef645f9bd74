/*
 * Lets the user pick a compound file, reads its "Workbook" stream and writes an HTML report with
 * one table row per record: type, name, length, hex bytes and printable characters. Bytes are
 * carried as strings, and Asc gives each character's value. PrintBiff reads 4-byte record headers
 * and gathers the bodies of types 235 and 236 into two buffers. When the check boxes are ticked,
 * PrintODBF then parses those buffers as nested records with 8-byte headers. Every row goes
 * through ShowData into the shared sbHtm, which Button1_Click resets, frames and writes to disk.
 */
#define DEBUG
#define TRACE
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using OpenMcdf;

namespace WindowsApplication1
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
	public class Form1 : Form
	{
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// The field is reached through the Button1 property, whose setter moves the Click handler
		/// to the new control.
		/// </summary>
		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Button1")]
		private Button _Button1;
		[global::System.Runtime.CompilerServices.AccessedThroughProperty("ProgressBar1")]
		private ProgressBar _ProgressBar1;
		[global::System.Runtime.CompilerServices.AccessedThroughProperty("Button2")]
		private Button _Button2;
		[global::System.Runtime.CompilerServices.AccessedThroughProperty("CheckBox1")]
		private CheckBox _CheckBox1;
		[global::System.Runtime.CompilerServices.AccessedThroughProperty("CheckBox2")]
		private CheckBox _CheckBox2;

		/// <summary>
		/// Holds the raw header, length and body of each record from the latest PrintBiff call, in
		/// file order. PrintBiff clears it first, and ListToStr joins it back into one string.
		/// </summary>
		private global::System.Collections.Generic.List<string> lBiff;

		/// <summary>
		/// Current nesting depth in PrintODBF, used as the number of '+' signs before a record
		/// type. It is raised before each recursive call and lowered after it, so it returns to 0
		/// once the top call ends.
		/// </summary>
		private int OdTab;
		/// <summary>
		/// The whole HTML report. Button1_Click empties it per file, and ShowData appends every
		/// row.
		/// </summary>
		private global::System.Text.StringBuilder sbHtm;
		/// <summary>
		/// Joined bodies of type-235 records and their type-60 continuations. It is cleared per
		/// file in Button1_Click, and PrintODBF reads it only after PrintBiff has finished.
		/// </summary>
		private global::System.Text.StringBuilder BiffDataStrEBH;
		private global::System.Text.StringBuilder BiffDataStrECH;

		public Form1()
		{
			this.Load += new global::System.EventHandler(this.Form1_Load);
			global::WindowsApplication1.Form1.__ENCAddToList(this);
			this.lBiff = new global::System.Collections.Generic.List<string>();
			this.OdTab = 0;
			this.sbHtm = new global::System.Text.StringBuilder();
			this.BiffDataStrEBH = new global::System.Text.StringBuilder();
			this.BiffDataStrECH = new global::System.Text.StringBuilder();
			this.InitializeComponent();
		}

		private static global::System.Collections.Generic.List<global::System.WeakReference> __ENCList = new global::System.Collections.Generic.List<global::System.WeakReference>();

		[global::System.Diagnostics.DebuggerNonUserCode]
		private static void __ENCAddToList(object value)
		{
			global::System.Collections.Generic.List<global::System.WeakReference> obj = global::WindowsApplication1.Form1.__ENCList;
			global::System.Threading.Monitor.Enter(obj);
			try
			{
				// Compaction runs only when the list is full. Live references are moved to the
				// front in their order, and dead ones are cut off. Capacity is then shrunk to
				// Count, so the next Add grows the list again. Example: capacity 4 with 2 dead
				// entries leaves 2 entries and capacity 2, and the new Add raises capacity to 4.
				if (global::WindowsApplication1.Form1.__ENCList.Count == global::WindowsApplication1.Form1.__ENCList.Capacity)
				{
					int newIndex = 0;
					int num = global::WindowsApplication1.Form1.__ENCList.Count - 1;
					int i = 0;
					while (i <= num)
					{
						global::System.WeakReference weakReference = global::WindowsApplication1.Form1.__ENCList[i];
						if (weakReference.IsAlive)
						{
							if (i != newIndex)
							{
								global::WindowsApplication1.Form1.__ENCList[newIndex] = global::WindowsApplication1.Form1.__ENCList[i];
							}
							newIndex++;
						}
						i++;
					}
					global::WindowsApplication1.Form1.__ENCList.RemoveRange(newIndex, global::WindowsApplication1.Form1.__ENCList.Count - newIndex);
					global::WindowsApplication1.Form1.__ENCList.Capacity = global::WindowsApplication1.Form1.__ENCList.Count;
				}
				global::WindowsApplication1.Form1.__ENCList.Add(new global::System.WeakReference(value));
			}
			finally
			{
				global::System.Threading.Monitor.Exit(obj);
			}
		}

		[global::System.Diagnostics.DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// The components container exists only if the designer created one.
				if (disposing && this.components != null)
				{
					this.components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		[global::System.Diagnostics.DebuggerStepThrough]
		private void InitializeComponent()
		{
			this.Button1 = new global::System.Windows.Forms.Button();
			this.ProgressBar1 = new global::System.Windows.Forms.ProgressBar();
			this.Button2 = new global::System.Windows.Forms.Button();
			this.CheckBox1 = new global::System.Windows.Forms.CheckBox();
			this.CheckBox2 = new global::System.Windows.Forms.CheckBox();
			this.SuspendLayout();
			this.Button1.Anchor = ((global::System.Windows.Forms.AnchorStyles)(global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Right));
			this.Button1.Location = new global::System.Drawing.Point(384, 232);
			this.Button1.Name = "Button1";
			this.Button1.Size = new global::System.Drawing.Size(80, 24);
			this.Button1.TabIndex = 1;
			this.Button1.Text = "Button1";
			this.Button1.UseVisualStyleBackColor = true;
			this.ProgressBar1.Location = new global::System.Drawing.Point(0, 272);
			this.ProgressBar1.Name = "ProgressBar1";
			this.ProgressBar1.Size = new global::System.Drawing.Size(472, 24);
			this.ProgressBar1.TabIndex = 2;
			this.Button2.Location = new global::System.Drawing.Point(280, 232);
			this.Button2.Name = "Button2";
			this.Button2.Size = new global::System.Drawing.Size(40, 16);
			this.Button2.TabIndex = 3;
			this.Button2.Text = "Button2";
			this.Button2.UseVisualStyleBackColor = true;
			this.CheckBox1.AutoSize = true;
			this.CheckBox1.Location = new global::System.Drawing.Point(168, 144);
			this.CheckBox1.Name = "CheckBox1";
			this.CheckBox1.Size = new global::System.Drawing.Size(155, 17);
			this.CheckBox1.TabIndex = 4;
			this.CheckBox1.Text = "Show Image Data for (EBh)";
			this.CheckBox1.UseVisualStyleBackColor = true;
			this.CheckBox2.AutoSize = true;
			this.CheckBox2.Location = new global::System.Drawing.Point(168, 176);
			this.CheckBox2.Name = "CheckBox2";
			this.CheckBox2.Size = new global::System.Drawing.Size(155, 17);
			this.CheckBox2.TabIndex = 5;
			this.CheckBox2.Text = "Show Image Data for (ECh)";
			this.CheckBox2.UseVisualStyleBackColor = true;
			this.AutoScaleDimensions = new global::System.Drawing.SizeF(6f, 13f);
			this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new global::System.Drawing.Size(472, 293);
			this.Controls.Add(this.CheckBox2);
			this.Controls.Add(this.CheckBox1);
			this.Controls.Add(this.Button2);
			this.Controls.Add(this.ProgressBar1);
			this.Controls.Add(this.Button1);
			this.Name = "Form1";
			this.Text = "Form1";
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		internal virtual Button Button1
		{
			[global::System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return this._Button1;
			}
			[global::System.Diagnostics.DebuggerNonUserCode]
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				// The same handler is detached from the old button before it is attached to the
				// new one. Reassigning the property therefore never leaves a button with two Click
				// subscriptions.
				global::System.EventHandler value2 = new global::System.EventHandler(this.Button1_Click);
				if (this._Button1 != null)
				{
					this._Button1.Click -= value2;
				}
				this._Button1 = value;
				if (this._Button1 != null)
				{
					this._Button1.Click += value2;
				}
			}
		}

		internal virtual ProgressBar ProgressBar1
		{
			[global::System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return this._ProgressBar1;
			}
			[global::System.Diagnostics.DebuggerNonUserCode]
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				this._ProgressBar1 = value;
			}
		}

		internal virtual Button Button2
		{
			[global::System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return this._Button2;
			}
			[global::System.Diagnostics.DebuggerNonUserCode]
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				global::System.EventHandler value2 = new global::System.EventHandler(this.Button2_Click);
				if (this._Button2 != null)
				{
					this._Button2.Click -= value2;
				}
				this._Button2 = value;
				if (this._Button2 != null)
				{
					this._Button2.Click += value2;
				}
			}
		}

		internal virtual CheckBox CheckBox1
		{
			[global::System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return this._CheckBox1;
			}
			[global::System.Diagnostics.DebuggerNonUserCode]
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				// CheckBox1's handler does nothing. Its Checked value is read only when Button1 is
				// clicked.
				global::System.EventHandler value2 = new global::System.EventHandler(this.CheckBox1_CheckedChanged);
				if (this._CheckBox1 != null)
				{
					this._CheckBox1.CheckedChanged -= value2;
				}
				this._CheckBox1 = value;
				if (this._CheckBox1 != null)
				{
					this._CheckBox1.CheckedChanged += value2;
				}
			}
		}

		internal virtual CheckBox CheckBox2
		{
			[global::System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return this._CheckBox2;
			}
			[global::System.Diagnostics.DebuggerNonUserCode]
			[global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				this._CheckBox2 = value;
			}
		}

		private object GetBiffName(int Type)
		{
			// Reopens biff.txt for every record. Each line must be "hexType,name", and a line
			// without a comma makes parts[1] throw.
			global::System.IO.StreamReader streamReader = new global::System.IO.StreamReader(global::WindowsApplication1.My.MyProject.Application.Info.DirectoryPath + "\\biff.txt", global::System.Text.Encoding.Default);
			checked
			{
				while (!streamReader.EndOfStream)
				{
					string line = streamReader.ReadLine();
					string[] parts = Strings.Split(line, ",", -1, CompareMethod.Binary);
					// The "&h" prefix makes the VB conversion read the field as hex, so "3C" gives
					// 60. The first matching line wins, and "" comes back when no line matches.
					if (Conversions.ToDouble("&h" + parts[0].Trim()) == Type)
					{
						streamReader.Close();
						return parts[1].Trim();
					}
				}
				streamReader.Close();
				return "";
			}
		}

		private string ListToStr()
		{
			int i = 0;
			string result = "";
			checked
			{
				while (i < this.lBiff.Count)
				{
					result += this.lBiff[i];
					i++;
				}
				return result;
			}
		}

		/// <summary>
		/// Sorts a 4-byte drawing header into one of three kinds: 0 is a container whose body is
		/// parsed again, 1 is a leaf with its own length, and 2 is unknown. Example: bytes 0F 00 02
		/// F0 give 0xF002000F; the high half is 0xF002, which returns 0. Bytes 00 00 0B F0 give
		/// 0xF00B, whose top nibble is F, so 1 is returned.
		/// </summary>
		private int ChkType(long type)
		{
			// The record-type half, which is the high 16 bits, is expected in the range 0xF000 to
			// 0xF004 here.
			switch (type / 65536L)
			{
			case 61440L:
			case 61441L:
			case 61442L:
			case 61443L:
			case 61444L:
				return 0;
			default:
			{
				long high = type / 65536L;
				if ((high & 61440L) == 61440L)
				{
					return 1;
				}
				return 2;
			}
			}
		}

		/// <summary>
		/// Cells go into the row exactly as given. DebugStrChr turns '&lt;' into an entity before
		/// its text reaches here.
		/// </summary>
		public void ShowData(string data1, string data2, string data3, string data4)
		{
			this.sbHtm.Append("<tr>\r\n");
			this.sbHtm.Append("<td>" + data1 + "</td><td>" + data2 + "</td><td>" + data3 + "</td><td>" + data4 + "</td>\r\n");
			this.sbHtm.Append("</tr>\r\n");
		}

		private void PrintODBF(string OdStr)
		{
			string header = "";
			long recordType = 0L;
			string lengthBytes = "";
			long recordLength = 0L;
			string body = "";
			// These Debug and Trace calls take effect because DEBUG and TRACE are defined at the
			// top of the file.
			Debug.Print("L->" + Conversions.ToString(OdStr.Length));
			Trace.WriteLine("L->" + Conversions.ToString(OdStr.Length));
			checked
			{
				int i = 0;
				while (i < OdStr.Length)
				{
					// A header needs at least 4 characters. Shorter leftovers are logged and
					// skipped one character at a time until the loop ends.
					if (OdStr.Length - i > 3)
					{
						header = Strings.Mid(OdStr, i + 1, 4);
						recordType = Strings.Asc(Strings.Mid(header, 1, 1)) + Strings.Asc(Strings.Mid(header, 2, 1)) * 256L + Strings.Asc(Strings.Mid(header, 3, 1)) * 65536L + Strings.Asc(Strings.Mid(header, 4, 1)) * 16777216L;
						i += 4;
						int kind = this.ChkType(recordType);
						switch (kind)
						{
						case 0:
						case 1:
							lengthBytes = Strings.Mid(OdStr, i + 1, 4);
							// The length is little-endian in the next four bytes. Example: 10 00
							// 00 00 gives 16.
							recordLength = Strings.Asc(Strings.Mid(lengthBytes, 1, 1)) + Strings.Asc(Strings.Mid(lengthBytes, 2, 1)) * 256L + Strings.Asc(Strings.Mid(lengthBytes, 3, 1)) * 65536L + Strings.Asc(Strings.Mid(lengthBytes, 4, 1)) * 16777216L;
							i += 4;
							break;
						case 2:
							// An unknown kind has no length field, so the rest of the string
							// becomes its body and the loop ends after this record.
							recordLength = OdStr.Length - i;
							Trace.WriteLine("xx" + Conversions.ToString(recordLength));
							break;
						}
						// Mid stops at the end of the string, so a length longer than the data
						// yields a short body. Adding the full length to i then moves past the end
						// and stops the loop.
						body = Strings.Mid(OdStr, i + 1, (int)recordLength);
						i = (int)(i + recordLength);
						string indent = Strings.StrDup(this.OdTab, "+");
						// A container gets a row marked "{" and its body is parsed one level
						// deeper. Its children therefore appear right under it with one more '+'.
						if (kind == 0)
						{
							this.ShowData(indent + "(" + Conversion.Hex(recordType) + "h)", Conversions.ToString(recordLength), "{", "");
							this.OdTab++;
							this.PrintODBF(body);
							this.OdTab--;
						}
						else
						{
							this.ShowData(indent + "(" + Conversion.Hex(recordType) + "h)", Conversions.ToString(recordLength), Conversions.ToString(this.DebugStr(body)), Conversions.ToString(this.DebugStrChr(body)));
						}
					}
					else
					{
						Trace.WriteLine("Error 2");
						i++;
					}
				}
			}
		}

		private void PrintBiff(string BiffStr)
		{
			string header = "";
			int recordType = 0;
			string lengthBytes = "";
			int recordLength = 0;
			int lastType = 0;
			string body = "";
			checked
			{
				int i = 0;
				this.lBiff.Clear();
				while (i < BiffStr.Length)
				{
					// A BIFF header needs 4 characters: a 2-byte type and a 2-byte length, both
					// little-endian. Example: 09 08 10 00 gives type 0x809 (2057) and length 16.
					if (BiffStr.Length - i > 3)
					{
						header = Strings.Mid(BiffStr, i + 1, 2);
						recordType = Strings.Asc(Strings.Mid(header, 1, 1)) + Strings.Asc(Strings.Mid(header, 2, 1)) * 256;
						i += 2;
						lengthBytes = Strings.Mid(BiffStr, i + 1, 2);
						recordLength = Strings.Asc(Strings.Mid(lengthBytes, 1, 1)) + Strings.Asc(Strings.Mid(lengthBytes, 2, 1)) * 256;
						i += 2;
						body = Strings.Mid(BiffStr, i + 1, recordLength);
						i += recordLength;
						// Type-60 records do not update lastType. A run of several 60s after a 235
						// therefore all joins the EBh buffer.
						if (recordType != 60)
						{
							lastType = recordType;
						}
						this.lBiff.Add(header + lengthBytes + body);
						if (recordType == 235)
						{
							this.BiffDataStrEBH.Append(body);
						}
						if (recordType == 236)
						{
							this.BiffDataStrECH.Append(body);
						}
						// Continuations of 235 (EBh) and 236 (ECh) are joined to their drawing
						// buffers.
						if (recordType == 60 && lastType == 235)
						{
							this.BiffDataStrEBH.Append(body);
						}
						if (recordType == 60 && lastType == 236)
						{
							this.BiffDataStrECH.Append(body);
						}
						// GetBiffName returns an object, so the name is joined with the hex type
						// through ConcatenateObject, giving for example "(809h)" followed directly
						// by the name.
						this.ShowData(Conversions.ToString(Operators.ConcatenateObject("(" + Conversion.Hex(recordType) + "h)", this.GetBiffName(recordType))), Conversions.ToString(recordLength), Conversions.ToString(this.DebugStr(body)), Conversions.ToString(this.DebugStrChr(body)));
					}
					else
					{
						Trace.WriteLine("Error 1");
						i++;
					}
				}
			}
		}

		private void Button1_Click(object sender, global::System.EventArgs e)
		{
			// The elapsed time runs from the click. The closing message appears even when the
			// dialog is cancelled.
			long tickCount = My.MyProject.Computer.Clock.TickCount;
			OpenFileDialog openFileDialog = new OpenFileDialog();
			string fileName = "";
			if (openFileDialog.ShowDialog() == DialogResult.OK)
			{
				fileName = openFileDialog.FileName;
				FileInfo fileInfo = new FileInfo(fileName);
				// The builders hold the previous file's output, so they are emptied before a new
				// report starts.
				this.sbHtm.Length = 0;
				this.BiffDataStrEBH.Length = 0;
				this.BiffDataStrECH.Length = 0;
				this.sbHtm.Append("<!DOCTYPE html>");
				this.sbHtm.Append("<meta http-equiv='Content-Type' content='text/html;charset=ISO-8859-1'>");
				this.sbHtm.Append("<html>\r\n");
				this.sbHtm.Append("<head>\r\n");
				this.sbHtm.Append("<title>" + fileInfo.Name + "</title>\r\n");
				this.sbHtm.Append("<style>\r\n");
				this.sbHtm.Append("    td { font-family: Monospace, Courier; vertical-align: top; border-top: 1px solid black;padding-left:5px;}\r\n");
				this.sbHtm.Append("    table {border: 1px solid black; empty-cells:show; border-collapse:collapse}\r\n");
				this.sbHtm.Append("</style>\r\n");
				this.sbHtm.Append("</head>\r\n");
				this.sbHtm.Append("<body>\r\n");
				this.sbHtm.Append("<table>\r\n");
				this.sbHtm.Append("<tr style='background-color:green'><td colspan='4'>Excel 97-2007 Binary File Format</td><tr>\r\n");
				// The compound file is closed in finally even if the stream read throws, and the
				// bytes are parsed only after the file is closed.
				CompoundFile compoundFile = new CompoundFile(fileName);
				byte[] data;
				try
				{
					CFStream stream = compoundFile.RootStorage.GetStream("Workbook");
					data = stream.GetData();
				}
				finally
				{
					compoundFile.Close();
				}
				// The parsers count characters as bytes, so this relies on Encoding.Default
				// turning each byte into one character.
				this.PrintBiff(Encoding.Default.GetString(data));
				if (this.CheckBox1.Checked)
				{
					// The EBh section closes the record table before it opens its own table.
					this.sbHtm.Append("</table><br/>\r\n");
					this.sbHtm.Append("<table>\r\n");
					this.sbHtm.Append("<tr style='background-color:green'><td colspan='4'>Office 97-2007 Drawing DATA for (EBh)</td><tr>\r\n");
					this.PrintODBF(this.BiffDataStrEBH.ToString());
					this.sbHtm.Append("</table><br/>\r\n");
				}
				if (this.CheckBox2.Checked)
				{
					this.sbHtm.Append("<table>\r\n");
					this.sbHtm.Append("<tr style='background-color:green'><td colspan='4'>Office 97-2007 Drawing DATA for (ECh)</td><tr>\r\n");
					this.PrintODBF(this.BiffDataStrECH.ToString());
					this.sbHtm.Append("</table>\r\n");
				}
				this.sbHtm.Append("</body>\r\n");
				this.sbHtm.Append("</html>\r\n");
				// The report overwrites z:\xx.htm, or goes beside the workbook with its name when
				// there is no z: drive.
				StreamWriter streamWriter = new StreamWriter(Directory.Exists("z:") ? "z:\\xx.htm" : Path.ChangeExtension(fileName, ".htm"), false, Encoding.Default);
				streamWriter.Write(this.sbHtm.ToString());
				streamWriter.Flush();
				streamWriter.Close();
			}
			Interaction.MsgBox("Done tic " + Conversions.ToString(checked(My.MyProject.Computer.Clock.TickCount - tickCount)), MsgBoxStyle.OkOnly, null);
		}

		public object DebugStr(string str)
		{
			int index = 0;
			StringBuilder sb = new StringBuilder();
			checked
			{
				while (index < str.Length)
				{
					// Each character's code becomes two hex digits: 10 gives "A", then "00A", then
					// Right(2) gives "0A". A line break follows every 16 bytes.
					sb.Append(Strings.Right("00" + Conversion.Hex(Strings.Asc(Strings.Mid(str, index + 1, 1))), 2) + " ");
					index++;
					if (index % 16 == 0)
					{
						sb.Append("<br/>");
					}
				}
				return sb.ToString();
			}
		}

		public object DebugStrChr(string str)
		{
			int index = 0;
			StringBuilder sb = new StringBuilder();
			checked
			{
				while (index < str.Length)
				{
					string character = Strings.Mid(str, index + 1, 1);
					// Control codes below 32 show as '.', and '<' is written as "&lt;". Breaks
					// fall every 16 characters, matching the hex column row for row.
					if (Strings.Asc(character) < 32)
					{
						character = ".";
					}
					if (Operators.CompareString(character, "<", false) == 0)
					{
						character = "&lt;";
					}
					sb.Append(character);
					index++;
					if (index % 16 == 0)
					{
						sb.Append("<br/>");
					}
				}
				return sb.ToString();
			}
		}

		private void Form1_Load(object sender, global::System.EventArgs e)
		{
		}

		private void Button2_Click(object sender, global::System.EventArgs e)
		{
			long code = 61L;
			// The code is fixed at 61, so the message box always appears.
			if (code != 60L)
			{
				Interaction.MsgBox("hej", MsgBoxStyle.OkOnly, null);
			}
		}

		private void CheckBox1_CheckedChanged(object sender, global::System.EventArgs e)
		{
		}
	}
}
