' Reads or builds Excel binary workbooks as lists of ClsBiff.Biff records and writes an HTML dump
' of them next to the .xls file. Button1 loads a chosen file with ClsBiff.LoadWorkbook and parses
' ClsBiff.BiffDataStrEBH and BiffDataStrECH into two MSDG trees. Button2 and Button3 each assemble
' a one-sheet workbook in record order, call UpdateAdr, rebuild the BSHEET record with the
' worksheet address, dump HTML and call SaveWorkbook. Button3 also adds shared-string labels and
' two MSDG drawing trees, which use the image text that Form1_Load reads into xImgP, xImgC and
' xImgL. PrintHTML works through ClsPrint's shared sbHtm, so its head, table and foot calls must
' run in that order.
Imports System.IO
Public Class Form1

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ClsMsdg.Load reads ClsBiff.BiffDataStrEBH and BiffDataStrECH only after LoadWorkbook has
    ''' run, so both drawing trees are parsed from the workbook that was just opened.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim lBiff As New List(Of ClsBiff.Biff)
        Dim ndgEB As New ClsMsdg.MSDG
        Dim ndgEC As New ClsMsdg.MSDG

        ' TickCount is taken before the dialog opens, so the reported milliseconds include the
        ' time the user spends choosing a file.
        Dim iTick As Int64 = My.Computer.Clock.TickCount
        Dim ofd As New System.Windows.Forms.OpenFileDialog()
        ofd.InitialDirectory = My.Application.Info.DirectoryPath()
        ofd.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
        ofd.FilterIndex = 1
        Dim Path As String = ""
        ' If the dialog is cancelled, nothing is loaded and no HTML is written.
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Path = ofd.FileName
            ClsBiff.LoadWorkbook(Path, lBiff)
            ClsMsdg.Load(ClsBiff.BiffDataStrEBH.ToString, ndgEB)
            ClsMsdg.Load(ClsBiff.BiffDataStrECH.ToString, ndgEC)


            Dim fiOut As New FileInfo(Path)
            ' The dump goes next to the source with the extension swapped: book.xls becomes
            ' book.htm in the same folder, and an existing file of that name is overwritten.
            Dim fipOut As String = fiOut.DirectoryName & "\" & System.IO.Path.GetFileNameWithoutExtension(fiOut.Name) & ".htm"
            PrintHTML(fipOut, fiOut.Name, lBiff, ndgEB, ndgEC)
            MsgBox("Done Time " & My.Computer.Clock.TickCount - iTick & "mS" & vbCrLf & vbCrLf & "Output File: " & fipOut)
        End If
    End Sub

    ''' <summary>
    ''' Builds a minimal workbook: a globals substream from BOF to EOF, then a worksheet substream
    ''' from BOF to EOF. The order of the Add calls is the order of the records in the saved file.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        saveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath()
        saveFileDialog1.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
        saveFileDialog1.FilterIndex = 1

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim lBiff As New List(Of ClsBiff.Biff)
            'BOF(US); CODEPAGE(AK); WINDOW1(3D); DATEMODE(22);  FONT(31); EXTFORMAT(88); xF(E0); STYLE(93);BSHEET(85)
            lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS))
            lBiff.Add(ClsRecDef.CCodePage(1200))
            lBiff.Add(ClsRecDef.CWindow1())
            lBiff.Add(ClsRecDef.CDateMode())

            lBiff.Add(ClsRecDef.CFont(False, "Arial"))
            lBiff.Add(ClsRecDef.CFont(True, "Arial"))

            ' Eighteen EXTFORMAT records are added. Each record's place in this run is the index
            ' that later records refer to, so inserting or removing one here shifts the meaning of
            ' the indices 15, 16 and 17 passed to the cell records below.
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, 0, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(1, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(1, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(2, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(2, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, 1, 0, 0, 0, 0)) 'Col Style
            lBiff.Add(ClsRecDef.CExtFormat(1, &H31, 1, 0, 0, &H5500, &H2040))
            lBiff.Add(ClsRecDef.CExtFormat(0, &H31, 1, &H8, 0, 0, 0)) 'normal default 3

            ' Six STYLE records follow the formats and come before BSHEET, inside the globals
            ' substream.
            lBiff.Add(ClsRecDef.CStyle(&H8010, 3, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8011, 6, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8012, 4, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8013, 7, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8000, 0, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8014, 5, &HFF))

            ' iBsheet keeps the list position of the BSHEET placeholder so it can be replaced
            ' after addresses are known.
            Dim iBsheet As Integer = lBiff.Count
            lBiff.Add(ClsRecDef.CBSheet(0, "sheet"))
            lBiff.Add(ClsRecDef.CEof)

            'Bof[10]; PRINTGRIDLINES(2B); GRIDSET(82); HEADER(14); FOOTER(15); SETUP(A1); DEFROWHEIGHT(225); DEFCOLWIDTH(55); 
            'COLINFO(7D); DIMENSIONS(200);  ROW(208); LABEL(204); NUMBER(203); Window2(3E); 
            lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WORKSHEET))
            lBiff.Add(ClsRecDef.CPrintGridLines)
            lBiff.Add(ClsRecDef.CGridset)
            lBiff.Add(ClsRecDef.CHeader("&C&F&RDato: &D&LCreated by JKS"))
            lBiff.Add(ClsRecDef.CFooter("&CPage &P of &N"))
            lBiff.Add(ClsRecDef.CSetup)
            lBiff.Add(ClsRecDef.CDefaultRowHeight)
            lBiff.Add(ClsRecDef.CDefaultColWidth)
            lBiff.Add(ClsRecDef.CColInfo(1, 1, 6440, 0, 0))

            lBiff.Add(ClsRecDef.CDimensions(0, 1, 0, 2))
            lBiff.Add(ClsRecDef.CRow(0, 0, 13, &H0A00))

            lBiff.Add(ClsRecDef.CLabel(0, 0, 16, "Hej Jonas"))
            ' S holds ten lines, each made of 20 characters, "->", one digit and an LF, so 24
            ' characters each and 240 in total. This gives the second label a long, multi-line
            ' text.
            Dim S As String = ""
            For I As Integer = 0 To 9
                S &= "0123456789ABCDEFGHIJ" & "->" & I & vbLf
            Next
            lBiff.Add(ClsRecDef.CLabel(0, 1, 17, S))
            lBiff.Add(ClsRecDef.CNumber(0, 2, 15, 47.33))


            lBiff.Add(ClsRecDef.CWindow2)
            lBiff.Add(ClsRecDef.CEof)

            ' UpdateAdr has to run after the last record is added, because xAdr values depend on
            ' every record before them. The next lines read those values.
            ClsBiff.UpdateAdr(lBiff)

            Dim iIndex As Integer = ClsBiff.GetIndex(lBiff, ClsRecTypes.RECTYPE_BOF, 1)
            ' The BSHEET placeholder was written with offset 0 because the worksheet position is
            ' only known after UpdateAdr. It is rebuilt here with the xAdr of the worksheet's BOF
            ' record that GetIndex finds. The name stays "sheet" so the record keeps its size and
            ' the addresses just computed stay valid.
            lBiff(iBsheet) = ClsRecDef.CBSheet(lBiff(iIndex).xAdr, "sheet")

            Dim fi As New FileInfo(saveFileDialog1.FileName)
            Dim fip As String = fi.DirectoryName & "\" & System.IO.Path.GetFileNameWithoutExtension(fi.Name) & ".htm"
            ' Nothing is passed for both drawing trees, so this workbook's HTML only has
            ' meaningful drawing sections if CheckBox2 and CheckBox3 are cleared.
            PrintHTML(fip, fi.Name, lBiff, Nothing, Nothing)
            ' The HTML is written before SaveWorkbook, so the dump exists even if saving the .xls
            ' fails.
            ClsBiff.SaveWorkbook(saveFileDialog1.FileName, lBiff)
            MsgBox("Done Output File: " & saveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Same workbook as Button2, but the labels go through CLabelSST and the workbook gets two
    ''' drawing trees plus the SST and EXTSST records. All of these are inserted before the final
    ''' address pass.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        saveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath()
        saveFileDialog1.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
        saveFileDialog1.FilterIndex = 1

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim lBiff As New List(Of ClsBiff.Biff)
            'BOF(US); CODEPAGE(AK); WINDOW1(3D); DATEMODE(22);  FONT(31); EXTFORMAT(88); xF(E0); STYLE(93);BSHEET(85)
            lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WBGLOBALS))
            lBiff.Add(ClsRecDef.CCodePage(1200))
            lBiff.Add(ClsRecDef.CWindow1())
            lBiff.Add(ClsRecDef.CDateMode())

            lBiff.Add(ClsRecDef.CFont(False, "Arial"))
            lBiff.Add(ClsRecDef.CFont(True, "Arial"))

            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, 0, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(1, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(1, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(2, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(2, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, &HFFF5, 0, &HF400, 0, 0))
            lBiff.Add(ClsRecDef.CExtFormat(0, 0, 1, 0, 0, 0, 0)) 'Col Style
            lBiff.Add(ClsRecDef.CExtFormat(1, &H31, 1, 0, 0, &H5500, &H2040))
            lBiff.Add(ClsRecDef.CExtFormat(0, &H31, 1, &H8, 0, 0, 0)) 'normal default 3

            lBiff.Add(ClsRecDef.CStyle(&H8010, 3, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8011, 6, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8012, 4, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8013, 7, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8000, 0, &HFF))
            lBiff.Add(ClsRecDef.CStyle(&H8014, 5, &HFF))

            Dim iBsheet As Integer = lBiff.Count
            lBiff.Add(ClsRecDef.CBSheet(0, "sheet"))
            lBiff.Add(ClsRecDef.CEof)

            'Bof[10]; PRINTGRIDLINES(2B); GRIDSET(82); HEADER(14); FOOTER(15); SETUP(A1); DEFROWHEIGHT(225); DEFCOLWIDTH(55); 
            'COLINFO(7D); DIMENSIONS(200);  ROW(208); LABEL(204); NUMBER(203); Window2(3E); 
            lBiff.Add(ClsRecDef.CBof(ClsRecDef.EnumBofType.WORKSHEET))
            lBiff.Add(ClsRecDef.CPrintGridLines)
            lBiff.Add(ClsRecDef.CGridset)
            lBiff.Add(ClsRecDef.CHeader("&C&F&RDato: &D&LCreated by JKS"))
            lBiff.Add(ClsRecDef.CFooter("&CPage &P of &N"))
            lBiff.Add(ClsRecDef.CSetup)
            lBiff.Add(ClsRecDef.CDefaultRowHeight)
            lBiff.Add(ClsRecDef.CDefaultColWidth)
            lBiff.Add(ClsRecDef.CColInfo(1, 1, 6440, 0, 0))

            lBiff.Add(ClsRecDef.CDimensions(0, 1, 0, 2))
            lBiff.Add(ClsRecDef.CRow(0, 0, 13, &H0A00))
            ' CLabelSST cells collect their text in ClsRecDef.sstList, which AddSSTFD later
            ' writes. The same text is used again at row 0, column 3.
            lBiff.Add(ClsRecDef.CLabelSST(0, 0, 16, "Hej Jonas"))
            Dim S As String = ""
            For I As Integer = 0 To 9
                S &= "0123456789ABCDEFGHIJ" & "->" & I & vbLf
            Next
            lBiff.Add(ClsRecDef.CLabelSST(0, 1, 17, S))
            lBiff.Add(ClsRecDef.CNumber(0, 2, 15, 47.33))
            lBiff.Add(ClsRecDef.CLabelSST(0, 3, 17, "Hej Jonas"))


            ' iWindow2 is the list position of WINDOW2 when it is added, and iWindow2 + 1 is then
            ' the worksheet EOF.
            Dim iWindow2 As Integer = lBiff.Count
            lBiff.Add(ClsRecDef.CWindow2)
            lBiff.Add(ClsRecDef.CEof)

            ' iPrev is iBsheet + 1, the position of the globals EOF before any insertions. AddDgEB
            ' and AddSSTFD both receive it.
            Dim iPrev As Integer = iBsheet + 1

            ' The EB tree has a root node with one CF000 child. That child holds a CF0060000 node,
            ' a CF001 node with one CF007 node per image string, and two further nodes.
            Dim nEB As New ClsMsdg.MSDG
            Dim ndg000, ndg001, ndg002 As ClsMsdg.MSDG

            ndg000 = ClsMsdg.CF000()
            nEB.nodes.Add(ndg000)
            ndg000.nodes.Add(ClsMsdg.CF0060000(4))

            ndg001 = ClsMsdg.CF001()
            ndg000.nodes.Add(ndg001)
            ' These strings come from Form1_Load. If a file there was empty, the CF007 node gets
            ' an empty string.
            ndg001.nodes.Add(ClsMsdg.CF007(Me.xImgP))
            ndg001.nodes.Add(ClsMsdg.CF007(Me.xImgC))
            ndg001.nodes.Add(ClsMsdg.CF007(Me.xImgL))


            ndg000.nodes.Add(ClsMsdg.CF00B0033())
            ndg000.nodes.Add(ClsMsdg.CF11E0040())


            ' UpdateLen runs before UpdateAdr on each tree, and both run before the tree is handed
            ' to ClsBiff, the same order used for the record list.
            ClsMsdg.UpdateLen(nEB)
            ClsMsdg.UpdateAdr(nEB)
            ClsBiff.AddDgEB(lBiff, iPrev, nEB)

            Dim nEC As New ClsMsdg.MSDG
            ' L0 is reused as the value passed to every child of one CF004 group. The groups get
            ' 1, 2 and 3 in turn, and CF0100000 receives it twice.
            Dim L0 As Byte = 0
            ndg000 = ClsMsdg.CF002()
            nEC.nodes.Add(ndg000)
            ndg000.nodes.Add(ClsMsdg.CF0080010(0))

            ndg001 = ClsMsdg.CF003()
            ndg000.nodes.Add(ndg001)
            ' The first CF004 group holds CF0090001 and CF00A0002 and takes no L0 value.
            ndg002 = ClsMsdg.CF004()

            ndg002.nodes.Add(ClsMsdg.CF0090001())
            ndg002.nodes.Add(ClsMsdg.CF00A0002())
            ndg001.nodes.Add(ndg002)

            L0 = 1
            ndg002 = ClsMsdg.CF004()
            ndg002.nodes.Add(ClsMsdg.CF00A04B2(L0))
            ndg002.nodes.Add(ClsMsdg.CF00B0023(L0, "~50x50"))
            ndg002.nodes.Add(ClsMsdg.CF0100000(L0, L0, 0, 0, 234, 206))
            ndg002.nodes.Add(ClsMsdg.CF0110000())
            ndg001.nodes.Add(ndg002)

            L0 = 2
            ndg002 = ClsMsdg.CF004()
            ndg002.nodes.Add(ClsMsdg.CF00A04B2(L0))
            ndg002.nodes.Add(ClsMsdg.CF00B0023(L0, "~50x50"))
            ndg002.nodes.Add(ClsMsdg.CF0100000(L0, L0, 0, 0, 146, 206))
            ndg002.nodes.Add(ClsMsdg.CF0110000())
            ndg001.nodes.Add(ndg002)

            L0 = 3
            ndg002 = ClsMsdg.CF004()
            ndg002.nodes.Add(ClsMsdg.CF00A04B2(L0))
            ndg002.nodes.Add(ClsMsdg.CF00B0023(L0, "~50x50"))
            ndg002.nodes.Add(ClsMsdg.CF0100000(L0, L0, 0, 0, 231, 206))
            ndg002.nodes.Add(ClsMsdg.CF0110000())
            ndg001.nodes.Add(ndg002)

            ClsMsdg.UpdateLen(nEC)
            ClsMsdg.UpdateAdr(nEC)
            ' The EC tree is inserted at iWindow2 + 1, after the EB tree has been inserted at
            ' iPrev.
            ClsBiff.AddDgEC(lBiff, iWindow2 + 1, nEC)

            ' SST and EXTSST are added after both drawing trees, and UpdateAdr runs only after
            ' every insertion, because each inserted record moves the records after it.
            ClsBiff.AddSSTFD(lBiff, iPrev, ClsRecDef.sstList)
            ClsBiff.AddEXTSSTFF(lBiff)
            ClsBiff.UpdateAdr(lBiff)

            ' The BSHEET rebuild follows the final UpdateAdr, so it picks up the worksheet BOF
            ' address after all insertions.
            Dim iIndex As Integer = ClsBiff.GetIndex(lBiff, ClsRecTypes.RECTYPE_BOF, 1)
            lBiff(iBsheet) = ClsRecDef.CBSheet(lBiff(iIndex).xAdr, "sheet")
            Dim fi As New FileInfo(saveFileDialog1.FileName)
            Dim fip As String = fi.DirectoryName & "\" & System.IO.Path.GetFileNameWithoutExtension(fi.Name) & ".htm"
            PrintHTML(fip, fi.Name, lBiff, nEB, nEC)

            ClsBiff.SaveWorkbook(saveFileDialog1.FileName, lBiff)
            MsgBox("Done Output File: " & saveFileDialog1.FileName & vbCrLf & "And: " & fip)
        End If
    End Sub

    ''' <summary>
    ''' Each field holds a JPEG read as ISO-8859-1 text. That encoding maps each byte 0 to 255 to
    ''' exactly one character, so the string has one character per file byte.
    ''' </summary>
    Public xImgP As String = ""
    Public xImgC As String = ""
    Public xImgL As String = ""
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The three images are read from the XlsDocTest folder under the application directory. If
        ' any of them is missing, the StreamReader constructor throws during Load.
        Dim s1 As String = My.Application.Info.DirectoryPath & "\XlsDocTest\"
        Dim sr1 As StreamReader = New StreamReader(s1 & "~50x50p.jpg", System.Text.Encoding.GetEncoding("ISO-8859-1"))
        xImgP = sr1.ReadToEnd
        sr1.Close()
        sr1.Dispose()

        Dim sr2 As StreamReader = New StreamReader(s1 & "~50x50c.jpg", System.Text.Encoding.GetEncoding("ISO-8859-1"))
        xImgC = sr2.ReadToEnd
        sr2.Close()
        sr2.Dispose()

        Dim sr3 As StreamReader = New StreamReader(s1 & "~50x50l.jpg", System.Text.Encoding.GetEncoding("ISO-8859-1"))
        xImgL = sr3.ReadToEnd
        sr3.Close()
        sr3.Dispose()


    End Sub

    ''' <summary>
    ''' Clicking Label2 copies its text to the clipboard.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.Click
        My.Computer.Clipboard.SetText(Label2.Text)
    End Sub

    ''' <summary>
    ''' Builds the checked sections into ClsPrint.sbHtm and saves it to FilePath in ISO-8859-1,
    ''' replacing any existing file.
    ''' </summary>
    Private Sub PrintHTML(ByVal FilePath As String, ByVal Header As String, ByVal lBiff As List(Of ClsBiff.Biff), ByVal nEB As ClsMsdg.MSDG, ByVal nEC As ClsMsdg.MSDG)
        ' PrintHead starts a new page in ClsPrint.sbHtm, and each checked box appends one table
        ' before PrintFead closes the page.
        ClsPrint.PrintHead(Header)
        If CheckBox1.Checked Then ClsPrint.PrintTable(lBiff, "Excel 97-2007 Binary File Format")
        If CheckBox2.Checked Then ClsPrint.PrintTable(nEB, "Office 97-2007 Drawing DATA for (EBh)")
        If CheckBox3.Checked Then ClsPrint.PrintTable(nEC, "Office 97-2007 Drawing DATA for (ECh)")
        ClsPrint.PrintFead()

        ' False means overwrite rather than append. ISO-8859-1 writes each character of the dump
        ' as a single byte.
        Dim sw As StreamWriter = New StreamWriter(FilePath, False, System.Text.Encoding.GetEncoding("ISO-8859-1"))
        sw.Write(ClsPrint.sbHtm.ToString)
        sw.Flush()
        sw.Close()
    End Sub
End Class
