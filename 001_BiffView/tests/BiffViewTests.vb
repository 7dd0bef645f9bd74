' One class, so that the tests of the Shared buffers, sstList and sbHtm run one after another.
Public Class BiffViewTests
    ' Bytes over 7Fh, 81h, 8Dh and 9Dh among them, one char a byte.
    Private Shared ReadOnly Jpeg As String = Encoding.GetEncoding("ISO-8859-1").GetString(New Byte() {&HFF, &HD8, &H81, &H8D, 0, &H9D, &HFF, &HD9})

    ''' <summary>
    ''' Invokes the non-public instance method Name of Form by reflection, so tests can call event
    ''' handlers and PrintHTML directly; a Sub gives Nothing.
    ''' </summary>
    Private Shared Function Run(ByVal Form As Form1, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Return GetType(Form1).GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, Args)
    End Function

    ''' <summary>
    ''' Writes the report that Form1's PrintHTML makes for lBiff and both drawing trees to a
    ''' temporary file, then reads it back as ISO-8859-1, one char a byte, the charset ClsPrint
    ''' declares.
    ''' </summary>
    Private Shared Function Report(ByVal lBiff As List(Of ClsBiff.Biff), ByVal nEB As ClsMsdg.MSDG, ByVal nEC As ClsMsdg.MSDG, Optional ByVal Untick As String = "") As String
        Dim Form As New Form1
        ' Untick names a non-public CheckBox property of Form1; clearing it before printing lets a
        ' test see which tables depend on that box.
        If Untick <> "" Then CType(GetType(Form1).GetProperty(Untick, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form), System.Windows.Forms.CheckBox).Checked = False
        Dim Path As String = System.IO.Path.GetTempFileName
        Run(Form, "PrintHTML", Path, "Book.xls", lBiff, nEB, nEC)
        Return File.ReadAllText(Path, Encoding.GetEncoding("ISO-8859-1"))
    End Function

    ' A workbook as Test1 XLS and Test2 XLS make it, shortened; with Pictures, through the SST.
    Private Shared Function Book(ByVal Pictures As Integer, ByRef nEB As ClsMsdg.MSDG, ByRef nEC As ClsMsdg.MSDG) As List(Of ClsBiff.Biff)
        ' sstList is Shared, so without this the strings of an earlier workbook would shift the
        ' indexes CLabelSST writes.
        ClsRecDef.sstList.Clear()
        Dim lBiff As New List(Of ClsBiff.Biff)
        lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS))
        lBiff.Add(ClsRecDef.CBSheet(0, "sheet"))
        lBiff.Add(ClsRecDef.CEof)
        lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WORKSHEET))
        If Pictures = 0 Then
            lBiff.Add(ClsRecDef.CLabel(0, 0, 16, "Hej Jonas"))
        Else
            ' The third label repeats the first text, so the SST gets three references but two
            ' strings, and its header holds 3 and 2.
            lBiff.Add(ClsRecDef.CLabelSST(0, 0, 16, "Hej Jonas"))
            lBiff.Add(ClsRecDef.CLabelSST(0, 1, 17, "B1"))
            lBiff.Add(ClsRecDef.CLabelSST(0, 3, 17, "Hej Jonas"))
        End If
        lBiff.Add(ClsRecDef.CNumber(0, 2, 15, 47.33))
        ' Book(2) gives iWindow2 = 8. Inserting the drawing group at 2 moves WINDOW2 to 9, so the
        ' drawing records inserted at iWindow2 + 1 land just before WINDOW2. This holds while the
        ' drawing group fits in one record.
        Dim iWindow2 As Integer = lBiff.Count
        lBiff.Add(ClsRecDef.CWindow2)
        lBiff.Add(ClsRecDef.CEof)
        If Pictures > 0 Then
            nEB = New ClsMsdg.MSDG
            Dim ndg000 As ClsMsdg.MSDG = ClsMsdg.CF000()
            nEB.nodes.Add(ndg000)
            ' Pictures + 1 counts the group shape too, so two pictures give three shapes and 403h
            ' as the next free id.
            ndg000.nodes.Add(ClsMsdg.CF0060000(Pictures + 1))
            Dim ndg001 As ClsMsdg.MSDG = ClsMsdg.CF001()
            ndg000.nodes.Add(ndg001)
            ndg000.nodes.Add(ClsMsdg.CF00B0033())
            nEC = New ClsMsdg.MSDG
            Dim ndg002 As ClsMsdg.MSDG = ClsMsdg.CF002()
            nEC.nodes.Add(ndg002)
            ndg002.nodes.Add(ClsMsdg.CF0080010(0))
            Dim ndg003 As ClsMsdg.MSDG = ClsMsdg.CF003()
            ndg002.nodes.Add(ndg003)
            Dim ndg004 As ClsMsdg.MSDG = ClsMsdg.CF004()
            ndg004.nodes.Add(ClsMsdg.CF0090001())
            ' The first shape container holds the group's rectangle and the group shape, id 400h,
            ' ahead of any picture.
            ndg004.nodes.Add(ClsMsdg.CF00A0002())
            ndg003.nodes.Add(ndg004)
            ' Each picture adds its BSE to the blip store and a shape container. The container's
            ' properties point at BSE L0, counting from 1, and its client data ends it; AddDgEC
            ' splits the MSODRAWING there and adds OBJ L0.
            For L0 As Integer = 1 To Pictures
                ndg001.nodes.Add(ClsMsdg.CF007(Jpeg))
                ndg004 = ClsMsdg.CF004()
                ndg004.nodes.Add(ClsMsdg.CF00A04B2(L0))
                ndg004.nodes.Add(ClsMsdg.CF00B0023(L0, "~50x50"))
                ' For 234 by 206 pixels, X = 234 * 16 = 3744, so the anchor ends 3 columns on at
                ' 672/1024. Y = 52736 \ 17 = 3102, so it ends 12 rows on at 30/256.
                ndg004.nodes.Add(ClsMsdg.CF0100000(L0, L0, 0, 0, 234, 206))
                ndg004.nodes.Add(ClsMsdg.CF0110000())
                ndg003.nodes.Add(ndg004)
            Next
            ' Lengths come first, since UpdateAdr sums them. AddDgEC needs the offsets of nEC to
            ' find where each client data ends.
            ClsMsdg.UpdateLen(nEB)
            ClsMsdg.UpdateAdr(nEB)
            ' Index 2 puts the drawing group after BOUNDSHEET, inside the globals and before their
            ' EOF.
            ClsBiff.AddDgEB(lBiff, 2, nEB)
            ClsMsdg.UpdateLen(nEC)
            ClsMsdg.UpdateAdr(nEC)
            ClsBiff.AddDgEC(lBiff, iWindow2 + 1, nEC)
            ' The SST also goes in at 2, so it then comes before the drawing group. AddEXTSSTFF
            ' finds it by type and puts EXTSST right after it.
            ClsBiff.AddSSTFD(lBiff, 2, ClsRecDef.sstList)
            ClsBiff.AddEXTSSTFF(lBiff)
        End If
        ' Offsets are final only after every insertion. The rebuilt BOUNDSHEET keeps the same name
        ' and a 4-byte offset, so its length, and every offset after it, stays as computed.
        ClsBiff.UpdateAdr(lBiff)
        ' GetIndex with N = 1 finds the second BOF, the worksheet's.
        lBiff(1) = ClsRecDef.CBSheet(lBiff(ClsBiff.GetIndex(lBiff, ClsRecTypes.RECTYPE_BOF, 1)).xAdr, "sheet")
        Return lBiff
    End Function

    ''' <summary>
    ''' Gives each record type in hex followed by a space, so the whole list compares as one string.
    ''' </summary>
    Private Shared Function Types(ByVal lBiff As List(Of ClsBiff.Biff)) As String
        Dim S As String = ""
        For Each b As ClsBiff.Biff In lBiff
            S &= Hex(b.RecType) & " "
        Next
        Return S
    End Function

    <Fact>
    Public Sub Test1XlsWritesItsCellsAndPointsTheSheetAtItsBof()
        Dim Path As String = System.IO.Path.GetTempFileName
        Dim lBiff As List(Of ClsBiff.Biff) = Book(0, Nothing, Nothing)
        ' With no trees, the EB and EC tables are only their title rows, as the last asserts
        ' check.
        Dim Html As String = Report(lBiff, Nothing, Nothing)
        ClsBiff.SaveWorkbook(Path, lBiff)
        Dim lRead As New List(Of ClsBiff.Biff)
        ClsBiff.LoadWorkbook(Path, lRead)
        ' BOF, BOUNDSHEET and EOF, then the sheet's BOF, LABEL, NUMBER, WINDOW2 and EOF.
        Assert.Equal("809 85 A 809 204 203 23E A ", Types(lRead))
        Assert.Equal(lRead(3).xAdr, ClsBiff.StrToNum(lRead(1).Data, 0, 4))
        ' Row, column and XF take 6 bytes, the char count 2 and the flags 1, so the text starts at
        ' char 10.
        Assert.Equal("Hej Jonas", Mid(lRead(4).Data, 10))
        Assert.Equal(47.33, BitConverter.Int64BitsToDouble(ClsBiff.StrToNum(lRead(5).Data, 6, 8)))
        ' 18 bytes = 6 + 2 + 1 + 9 chars. The hex breaks after 16 bytes, and control bytes show as
        ' ".".
        Assert.Contains("<td>(204h)LABEL</td><td>18</td><td>00 00 00 00 10 00 09 00 00 48 65 6A 20 4A 6F 6E <br/>61 73 </td><td>.........Hej Jon<br/>as</td>", Html)
        Assert.Contains("<title>Book.xls</title>", Html)
        Assert.Contains("(EBh)</td></tr>" & vbCrLf & "</table>", Html)
        Assert.Contains("(ECh)</td></tr>" & vbCrLf & "</table>", Html)
    End Sub

    <Fact>
    Public Sub Test2XlsAndViewBiffOfItsFileReportTheSame()
        Dim Path As String = System.IO.Path.GetTempFileName
        Dim nEB As ClsMsdg.MSDG = Nothing, nEC As ClsMsdg.MSDG = Nothing
        Dim lBiff As List(Of ClsBiff.Biff) = Book(2, nEB, nEC)
        Dim Made As String = Report(lBiff, nEB, nEC)
        ClsBiff.SaveWorkbook(Path, lBiff)

        Dim lRead As New List(Of ClsBiff.Biff)
        Dim nReadEB As New ClsMsdg.MSDG, nReadEC As New ClsMsdg.MSDG
        ClsBiff.LoadWorkbook(Path, lRead)
        ' The Shared buffers hold the drawing data of the workbook just loaded, CONTINUE bodies
        ' included, so they are read right after LoadWorkbook.
        ClsMsdg.Load(ClsBiff.BiffDataStrEBH.ToString, nReadEB)
        ClsMsdg.Load(ClsBiff.BiffDataStrECH.ToString, nReadEC)
        ' Equal reports mean that saving, loading and parsing the trees give back every record,
        ' length and offset.
        Assert.Equal(Made, Report(lRead, nReadEB, nReadEC))

        ' SST (FC) and EXTSST (FF) come before the drawing group (EB). Each picture gives an
        ' MSODRAWING (EC) followed by its OBJ (5D).
        Assert.Equal("809 85 FC FF EB A 809 FD FD FD 203 EC 5D EC 5D 23E A ", Types(lRead))
        Assert.Equal(lRead(6).xAdr, ClsBiff.StrToNum(lRead(1).Data, 0, 4))
        Assert.Equal(ClsRecDef.DW(3) & ClsRecDef.DW(2) & ClsRecDef.XStr("Hej Jonas", 2) & ClsRecDef.XStr("B1", 2), lRead(2).Data)
        ' The first LABELSST refers to SST string 0, stored at byte 6.
        Assert.Equal(0, ClsBiff.StrToNum(lRead(9).Data, 6, 4))
        ' Split gives one more piece than there are matches, so both BSE records hold the image
        ' bytes unchanged, those over 7Fh too.
        Assert.Equal(2, Split(ClsBiff.BiffDataStrEBH.ToString, Jpeg).Length - 1)
        ' The blip store, at level 1, has instance 2 * 16 + Fh = 2Fh for its two BSE records.
        Assert.Contains("<td>+(F001002Fh)</td>", Made)
        ' The client data sits three levels down, under F002h, F003h and F004h, and is empty.
        Assert.Contains("<td>+++(F0110000h)</td><td>0</td>", Made)

        ' Form1_Load keeps each byte of the pictures, whatever the system's code page.
        Dim Form As New Form1
        Run(Form, "Form1_Load", Nothing, EventArgs.Empty)
        ' xImgP is expected to hold the file's bytes exactly, one char a byte.
        Assert.Equal(File.ReadAllBytes(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location), "XlsDocTest", "~50x50p.jpg")), Encoding.GetEncoding("ISO-8859-1").GetBytes(Form.xImgP))
    End Sub

    <Fact>
    Public Sub UntickedCheckboxesLeaveTheirTablesOut()
        Dim nEB As ClsMsdg.MSDG = Nothing, nEC As ClsMsdg.MSDG = Nothing
        Dim lBiff As List(Of ClsBiff.Biff) = Book(1, nEB, nEC)
        ' The report is expected to drop the EB table when CheckBox2 is cleared and the BIFF table
        ' when CheckBox1 is, keeping the rest.
        Dim Html As String = Report(lBiff, nEB, nEC, "CheckBox2")
        Assert.Contains("Excel 97-2007 Binary File Format", Html)
        Assert.DoesNotContain("DATA for (EBh)", Html)
        Assert.Contains("DATA for (ECh)", Html)
        Assert.DoesNotContain("Binary File Format", Report(lBiff, nEB, nEC, "CheckBox1"))
    End Sub

    <Fact>
    Public Sub Label2CopiesItsTextToTheClipboard()
        Dim Form As New Form1
        Run(Form, "Label2_Click", Nothing, EventArgs.Empty)
        Assert.StartsWith("For more info see:", System.Windows.Forms.Clipboard.GetText)
    End Sub

    <Fact>
    Public Sub RecordsHaveTheirBiff8Layouts()
        Assert.Equal(ClsRecDef.W(&H600) & ClsRecDef.W(&H10), Left(ClsRecDef.CBof(ClsRecDef.EnumBofType.WORKSHEET).Data, 4))
        ' BOF is four words and two double words, 16 bytes.
        Assert.Equal(16, ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS).RecLen)
        Assert.Equal(ClsRecDef.W(1) & ClsRecDef.W(&H31) & ClsRecDef.W(1) & ClsRecDef.W(0) & ClsRecDef.W(0) & ClsRecDef.W(&H5500) & ClsRecDef.W(&H2040), Left(ClsRecDef.CExtFormat(1, &H31, 1, 0, 0, &H5500, &H2040).Data, 14))
        ' XF is seven words, a double word and a word, 20 bytes.
        Assert.Equal(20, ClsRecDef.CExtFormat(0, 0, 0, 0, 0, 0, 0).RecLen)
        ' The name's count 5 and its flags 0 take one byte each.
        Assert.Equal(ClsRecDef.DW(1234) & ClsRecDef.W(0) & ClsBiff.NumToStr(5, 1) & ClsBiff.NumToStr(0, 1) & "sheet", ClsRecDef.CBSheet(1234, "sheet").Data)
        ' FONT is five words, a double word and an XStr of 1 + 1 + 5 bytes, 21 bytes in all; the
        ' weight sits at byte 6.
        Assert.Equal(21, ClsRecDef.CFont(True, "Arial").RecLen)
        Assert.Equal(700, ClsBiff.StrToNum(ClsRecDef.CFont(True, "Arial").Data, 6, 2))
        Assert.Equal(16, ClsRecDef.CRow(0, 0, 13, &HA00).RecLen)
        Assert.Equal(18, ClsRecDef.CWindow2.RecLen)
        ' SETUP is eight words, two doubles and a word, 34 bytes.
        Assert.Equal(34, ClsRecDef.CSetup.RecLen)
        Assert.Equal(12, ClsRecDef.CColInfo(1, 1, 6440, 0, 0).RecLen)
        Assert.Equal(14, ClsRecDef.CDimensions(0, 1, 0, 2).RecLen)
    End Sub

    <Fact>
    Public Sub AddressesAndIndicesCountFromZero()
        Dim lBiff As New List(Of ClsBiff.Biff) From {ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS), ClsRecDef.CEof, ClsRecDef.CBof(ClsRecDef.EnumBofType.WORKSHEET)}
        ClsBiff.UpdateAdr(lBiff)
        Assert.Equal(0, lBiff(0).xAdr)
        ' BOF takes 4 + 16 bytes and EOF 4 + 0, so the third record starts at 24.
        Assert.Equal(24, lBiff(2).xAdr)
        Assert.Equal(2, ClsBiff.GetIndex(lBiff, ClsRecTypes.RECTYPE_BOF, 1))
        ' Only two BOFs exist, so asking for a third (N = 2) gives -1.
        Assert.Equal(-1, ClsBiff.GetIndex(lBiff, ClsRecTypes.RECTYPE_BOF, 2))
    End Sub

    <Fact>
    Public Sub SstKeepsEachStringOnceAndExtSstPointsAtItsStrings()
        ClsRecDef.sstList.Clear()
        Dim lBiff As New List(Of ClsBiff.Biff) From {ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS), ClsRecDef.CEof}
        For I As Integer = 0 To 9
            ' I Mod 9 makes the tenth label repeat "S0", so there are ten references to nine
            ' strings, and the tenth label's index is 0.
            lBiff.Add(ClsRecDef.CLabelSST(0, I, 15, "S" & I Mod 9))
        Next
        Assert.Equal(0, ClsBiff.StrToNum(lBiff(11).Data, 6, 4))
        ClsBiff.AddSSTFD(lBiff, 1, ClsRecDef.sstList)
        ClsBiff.AddEXTSSTFF(lBiff)
        Assert.Equal(ClsRecDef.DW(10) & ClsRecDef.DW(9), Left(lBiff(1).Data, 8))
        ' Strings 0 and 8 start 12 and 12 + 8 * 5 bytes into the SST record, which starts at 20.
        Assert.Equal(ClsRecDef.W(8) & ClsRecDef.DW(32) & ClsRecDef.W(12) & ClsRecDef.W(0) & ClsRecDef.DW(72) & ClsRecDef.W(52) & ClsRecDef.W(0), lBiff(2).Data)
        Assert.Equal(ClsRecTypes.RECTYPE_EXTSST, lBiff(2).RecType)
    End Sub

    <Fact>
    Public Sub DrawingLengthsAndOffsetsComeFromTheChildren()
        Dim Root As New ClsMsdg.MSDG
        Dim ndg001 As ClsMsdg.MSDG = ClsMsdg.CF001()
        Root.nodes.Add(ndg001)
        ndg001.nodes.Add(ClsMsdg.CF007(Jpeg))
        ndg001.nodes.Add(ClsMsdg.CF007(Jpeg))
        Root.nodes.Add(ClsMsdg.CF11E0040())
        ClsMsdg.UpdateLen(Root)
        ClsMsdg.UpdateAdr(Root)
        ' Each BSE is 8 header bytes, 36 bytes of fields, and a 25-byte blip header and id before
        ' the image.
        Assert.Equal(2 * (8 + 36 + 25 + Jpeg.Length), ndg001.RecLen)
        Assert.Equal(&H2F, ndg001.VerInst)
        Assert.Equal(8 + 8 + 36 + 25 + Jpeg.Length, ndg001.nodes(1).xAdr)
        ' The second top node starts after the store's 8-byte header and its body.
        Assert.Equal(8 + ndg001.RecLen, Root.nodes(1).xAdr)

        Dim Read As New ClsMsdg.MSDG
        ' The three trailing bytes are fewer than a header, so Load ignores them and finds two
        ' nodes; containers keep empty Data.
        ClsMsdg.Load(ClsMsdg.NodesToStr(Root) & "xyz", Read)
        Assert.Equal(2, Read.nodes.Count)
        Assert.Equal(ndg001.nodes(1).xAdr, Read.nodes(0).nodes(1).xAdr)
        Assert.Equal("", Read.nodes(0).Data)
        Assert.Equal(ndg001.nodes(1).Data, Read.nodes(0).nodes(1).Data)
        Assert.Equal(ClsMsdg.NodesToStr(Root), ClsMsdg.NodesToStr(Read))
    End Sub

    <Fact>
    Public Sub LargeDrawingGroupGoesOnInContinueRecordsAndLoadsWhole()
        Dim Root As New ClsMsdg.MSDG
        ' 8 + 36 + 25 + 9000 = 9069 bytes, more than the 8224 a record holds, so the other 845 go
        ' into one CONTINUE (3Ch).
        Root.nodes.Add(ClsMsdg.CF007(New String("x"c, 9000)))
        Dim lBiff As New List(Of ClsBiff.Biff) From {ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS), ClsRecDef.CEof}
        ClsBiff.AddDgEB(lBiff, 1, Root)
        Assert.Equal("809 EB 3C A ", Types(lBiff))
        Assert.Equal(8224, lBiff(1).RecLen)
        Dim Path As String = System.IO.Path.GetTempFileName
        ClsBiff.SaveWorkbook(Path, lBiff)
        ClsBiff.LoadWorkbook(Path, New List(Of ClsBiff.Biff))
        ' LoadWorkbook appends the CONTINUE body to the drawing group buffer, because a CONTINUE
        ' keeps the type of the record before it.
        Assert.Equal(ClsMsdg.NodesToStr(Root), ClsBiff.BiffDataStrEBH.ToString)
        ' A workbook with no drawing group empties the Shared buffer when it loads.
        ClsBiff.SaveWorkbook(Path, New List(Of ClsBiff.Biff) From {ClsRecDef.CEof})
        ClsBiff.LoadWorkbook(Path, New List(Of ClsBiff.Biff))
        Assert.Equal("", ClsBiff.BiffDataStrEBH.ToString)
    End Sub
End Class
