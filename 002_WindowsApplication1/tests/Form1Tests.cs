/*
 * Tests run Form1's private BIFF and drawing parsers through reflection. They build workbook
 * streams by hand and check the HTML rows that end up in sbHtm. Rec, Od and Dword encode
 * little-endian records as one char per byte, and Workbook stores them in a compound file. Call
 * and Field reach Form1's non-public members. PrintBiff has to run before PrintODBF reads the
 * drawing group, because the tests expect PrintBiff to fill BiffDataStrEBH.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using OpenMcdf;
using WindowsApplication1;
using Xunit;

public class Form1Tests
{
	/// <summary>
	/// Builds a BIFF record in which the type and the body length each take two little-endian
	/// chars, so Rec(0xA, "") is the four chars 0A 00 00 00.
	/// </summary>
	private static string Rec(int type, string body)
	{
		return "" + (char)(type & 255) + (char)(type >> 8) + (char)(body.Length & 255) + (char)(body.Length >> 8) + body;
	}

	/// <summary>
	/// Builds a drawing record made of a four-byte header and a dword body length, then the body,
	/// so Od(h, "xy") is 8 + 2 = 10 chars.
	/// </summary>
	private static string Od(uint header, string body)
	{
		return Dword(header) + Dword((uint)body.Length) + body;
	}

	private static string Dword(uint value)
	{
		return "" + (char)(value & 255) + (char)((value >> 8) & 255) + (char)((value >> 16) & 255) + (char)(value >> 24);
	}

	// Writes a compound file whose "Workbook" stream holds the records, one byte a char.
	private static void Workbook(string path, string records)
	{
		using (RootStorage root = RootStorage.Create(path))
		using (CfbStream stream = root.CreateStream("Workbook"))
		{
			byte[] bytes = Encoding.Default.GetBytes(records);
			stream.Write(bytes, 0, bytes.Length);
		}
	}

	/// <summary>
	/// Finds the method by name whatever its access; if no method has that name, GetMethod returns
	/// null and the Invoke call throws NullReferenceException.
	/// </summary>
	private static object Call(Form1 form, string name, params object[] args)
	{
		return typeof(Form1).GetMethod(name, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic).Invoke(form, args);
	}

	private static string Field(Form1 form, string name)
	{
		return typeof(Form1).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form).ToString();
	}

	[Fact]
	public void Button1ReportsTheWorkbookStreamAndItsDrawingTree()
	{
		// The inner record is 8 + 8 = 16 chars and the container is 8 + 16 = 24, but the
		// container's length field holds 16, which the row assertion expects.
		string group = Od(0xF000000F, Od(0xF0060000, "12345678"));
		string path = Path.GetTempFileName();
		// The 24-char group is split at char 10 between MSODRAWINGGROUP and its CONTINUE record,
		// so PrintBiff must join the two before PrintODBF can read it.
		Workbook(path, Rec(0x809, new string('\0', 16)) + Rec(0xEB, group.Substring(0, 10)) + Rec(0x3C, group.Substring(10)) + Rec(0xA, ""));
		CompoundFile file = new CompoundFile(path);
		string data = Encoding.Default.GetString(file.RootStorage.GetStream("Workbook").GetData());
		file.Close();
		Form1 form = new Form1();
		Call(form, "PrintBiff", data);
		// Each name found has closed biff.txt again.
		File.Open(Path.Combine(Path.GetDirectoryName(typeof(Form1).Assembly.Location), "biff.txt"), FileMode.Open, FileAccess.Read, FileShare.None).Close();
		Call(form, "PrintODBF", Field(form, "BiffDataStrEBH"));
		string html = Field(form, "sbHtm");
		Assert.Contains("<td>(809h)BOF</td><td>16</td>", html);
		Assert.Contains("<td>(EBh)MSODRAWINGGROUP</td><td>10</td>", html);
		Assert.Contains("<td>(3Ch)CONTINUE</td>", html);
		Assert.Contains("<td>(Ah)EOF</td><td>0</td>", html);
		Assert.Contains("<td>(F000000Fh)</td><td>16</td><td>{</td>", html);
		// Each leading '+' marks one level of nesting inside a container.
		Assert.Contains("<td>+(F0060000h)</td><td>8</td><td>31 32 33 34 35 36 37 38 </td><td>12345678</td>", html);
	}

	[Fact]
	public void Button1WritesTheReportBesideTheWorkbookWhenThereIsNoDriveZ()
	{
		string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
		Directory.CreateDirectory(folder);
		string path = Path.Combine(folder, "Book.xls");
		Workbook(path, Rec(0x809, new string('\0', 16)) + Rec(0xA, ""));
		Form1 form = new Form1();
		// Mono's dialogs are forms: the open dialog is answered with the workbook, and the
		// closing message is closed.
		System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 100 };
		timer.Tick += (sender, e) =>
		{
			foreach (Form open in Application.OpenForms)
			{
				if (open == form)
				{
					continue;
				}
				// The open dialog has an editable file-name combo box, so any form without one is
				// taken to be the closing message.
				ComboBox name = open.Controls.OfType<ComboBox>().FirstOrDefault(c => c.DropDownStyle != ComboBoxStyle.DropDownList);
				if (name == null)
				{
					open.Close();
					return;
				}
				name.Text = path;
				open.Controls.OfType<Button>().First(b => b.Text == "Open").PerformClick();
				return;
			}
		};
		string current = Environment.CurrentDirectory;
		// The report is expected next to the workbook, and the finally block restores the working
		// directory even if the click throws.
		Environment.CurrentDirectory = folder;
		timer.Start();
		try
		{
			Call(form, "Button1_Click", null, EventArgs.Empty);
		}
		finally
		{
			timer.Dispose();
			Environment.CurrentDirectory = current;
		}
		Assert.Contains("<td>(809h)BOF</td><td>16</td>", File.ReadAllText(Path.Combine(folder, "Book.htm"), Encoding.Default));
	}

	[Fact]
	public void PrintBiffJoinsDrawingContinuesAndNamesUnknownTypesEmpty()
	{
		Form1 form = new Form1();
		// The trailing "xy" is shorter than a four-char record header.
		Call(form, "PrintBiff", Rec(0xEB, "a") + Rec(0x3C, "b") + Rec(0xEC, "c") + Rec(0x3C, "d") + Rec(0x1234, "") + "xy");
		Assert.Equal("ab", Field(form, "BiffDataStrEBH"));
		Assert.Equal("cd", Field(form, "BiffDataStrECH"));
		Assert.Contains("<td>(1234h)</td><td>0</td>", Field(form, "sbHtm"));
		// ListToStr returns the parsed records in their order and leaves out the trailing "xy".
		Assert.Equal(Rec(0xEB, "a") + Rec(0x3C, "b") + Rec(0xEC, "c") + Rec(0x3C, "d") + Rec(0x1234, ""), Call(form, "ListToStr"));
	}

	[Fact]
	public void PrintODBFNestsContainersAndLetsOtherRecordsTakeTheRest()
	{
		Form1 form = new Form1();
		Assert.Equal(0, Call(form, "ChkType", 0xF004000FL));
		Assert.Equal(1, Call(form, "ChkType", 0xF00A04B2L));
		Assert.Equal(2, Call(form, "ChkType", 0x00010002L));
		// Outer length is 8 + (8 + 2) = 18 and middle is 8 + 2 = 10; Dword(0x12) has no length
		// after it, and the test expects that record to take the four remaining chars.
		Call(form, "PrintODBF", Od(0xF002000F, Od(0xF004000F, Od(0xF00A0002, "xy"))) + Od(0xF0110000, "") + Dword(0x12) + "rest");
		string html = Field(form, "sbHtm");
		Assert.Contains("<td>(F002000Fh)</td><td>18</td><td>{</td>", html);
		Assert.Contains("<td>+(F004000Fh)</td><td>10</td><td>{</td>", html);
		Assert.Contains("<td>++(F00A0002h)</td><td>2</td><td>78 79 </td><td>xy</td>", html);
		Assert.Contains("<td>(F0110000h)</td><td>0</td>", html);
		Assert.Contains("<td>(12h)</td><td>4</td><td>72 65 73 74 </td><td>rest</td>", html);
	}

	[Fact]
	public void DataColumnsShowHexAndPrintableCharactersSixteenALine()
	{
		Form1 form = new Form1();
		string body = "\u0001<&" + new string('A', 14);
		// Seventeen chars give one full line of sixteen hex pairs, then a <br/>, then the
		// seventeenth byte.
		Assert.Equal("01 3C 26 " + new string('A', 13).Replace("A", "41 ") + "<br/>41 ", Call(form, "DebugStr", body));
		// In the character column the control char is expected as '.', '<' as &lt;, and '&' left
		// unescaped.
		Assert.Equal(".&lt;&" + new string('A', 13) + "<br/>A", Call(form, "DebugStrChr", body));
	}
}
