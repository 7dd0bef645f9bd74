''' <summary>
''' Makes the BIFF8 records that Form1 writes, each from its fields in the order of the record.
''' </summary>
Public Class ClsRecDef
    Public Enum EnumBofType
        WBGLOBALS = &H5
        WORKSHEET = &H10
    End Enum

    ' The strings of the SST, each once; LABELSST records refer to their index here.
    Public Shared sstList As New List(Of String)

    Public Shared Function W(ByVal Value As Long) As String
        Return ClsBiff.NumToStr(Value, 2)
    End Function

    Public Shared Function DW(ByVal Value As Long) As String
        Return ClsBiff.NumToStr(Value, 4)
    End Function

    ''' <summary>
    ''' A string of 8-bit chars after its char count of LenBytes bytes and a flags byte of 0.
    ''' </summary>
    Public Shared Function XStr(ByVal Str As String, ByVal LenBytes As Integer) As String
        Return ClsBiff.NumToStr(Str.Length, LenBytes) & ClsBiff.NumToStr(0, 1) & Str
    End Function

    Private Shared Function Dbl(ByVal Value As Double) As String
        Return ClsBiff.NumToStr(BitConverter.DoubleToInt64Bits(Value), 8)
    End Function

    Public Shared Function CBof(ByVal BofType As EnumBofType) As ClsBiff.Biff
        ' BIFF8, the type, build and year, no file history flags, lowest version BIFF8.
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_BOF, W(&H600) & W(BofType) & W(&HDBB) & W(&H7CC) & DW(0) & DW(6))
    End Function

    Public Shared Function CCodePage(ByVal CodePage As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_CODEPAGE, W(CodePage))
    End Function

    Public Shared Function CWindow1() As ClsBiff.Biff
        ' Position, size, flags (scroll bars and sheet tabs shown), first sheet shown and
        ' selected, and the ratio of the tab bar.
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_WINDOW1, W(0) & W(0) & W(&H4000) & W(&H2000) & W(&H38) & W(0) & W(0) & W(1) & W(600))
    End Function

    Public Shared Function CDateMode() As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_DATEMODE, W(0))
    End Function

    Public Shared Function CFont(ByVal Bold As Boolean, ByVal Name As String) As ClsBiff.Biff
        ' 10 points, automatic colour, weight, no escapement, underline, family or charset.
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_FONT, W(200) & W(0) & W(&H7FFF) & W(If(Bold, 700, 400)) & W(0) & DW(0) & XStr(Name, 1))
    End Function

    ''' <summary>
    ''' An XF record from its first seven 16-bit words: font, number format, type and parent,
    ''' alignment, indent and used attributes, and the first two words of the borders. The rest
    ''' is no more borders and the automatic pattern colours.
    ''' </summary>
    Public Shared Function CExtFormat(ByVal Font As Integer, ByVal Format As Integer, ByVal TypeProt As Integer, ByVal Align As Integer, ByVal Attr As Integer, ByVal Border1 As Integer, ByVal Border2 As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_XF, W(Font) & W(Format) & W(TypeProt) & W(Align) & W(Attr) & W(Border1) & W(Border2) & DW(0) & W(&H20C0))
    End Function

    Public Shared Function CStyle(ByVal XF As Integer, ByVal BuiltIn As Integer, ByVal Level As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_STYLE, W(XF) & ClsBiff.NumToStr(BuiltIn, 1) & ClsBiff.NumToStr(Level, 1))
    End Function

    ''' <summary>
    ''' The sheet's name and the stream offset of its BOF; a visible worksheet.
    ''' </summary>
    Public Shared Function CBSheet(ByVal Offset As Integer, ByVal Name As String) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_BOUNDSHEET, DW(Offset) & W(0) & XStr(Name, 1))
    End Function

    Public Shared Function CEof() As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_EOF, "")
    End Function

    Public Shared Function CPrintGridLines() As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_PRINTGRIDLINES, W(0))
    End Function

    Public Shared Function CGridset() As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_GRIDSET, W(1))
    End Function

    Public Shared Function CHeader(ByVal Text As String) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_HEADER, XStr(Text, 2))
    End Function

    Public Shared Function CFooter(ByVal Text As String) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_FOOTER, XStr(Text, 2))
    End Function

    Public Shared Function CSetup() As ClsBiff.Biff
        ' A4 at 100%, first page 1, fit to 1 by 1 page, portrait, 300 dpi, header and footer
        ' margins of half an inch, one copy.
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_SETUP, W(9) & W(100) & W(1) & W(1) & W(1) & W(2) & W(300) & W(300) & Dbl(0.5) & Dbl(0.5) & W(1))
    End Function

    Public Shared Function CDefaultRowHeight() As ClsBiff.Biff
        ' 255 twips (12.75 points).
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_DEFAULTROWHEIGHT, W(0) & W(255))
    End Function

    Public Shared Function CDefaultColWidth() As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_DEFCOLWIDTH, W(8))
    End Function

    Public Shared Function CColInfo(ByVal FirstCol As Integer, ByVal LastCol As Integer, ByVal Width As Integer, ByVal XF As Integer, ByVal Options As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_COLINFO, W(FirstCol) & W(LastCol) & W(Width) & W(XF) & W(Options) & W(0))
    End Function

    Public Shared Function CDimensions(ByVal FirstRow As Integer, ByVal LastRowPlus1 As Integer, ByVal FirstCol As Integer, ByVal LastColPlus1 As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_DIMENSIONS, DW(FirstRow) & DW(LastRowPlus1) & W(FirstCol) & W(LastColPlus1) & W(0))
    End Function

    ''' <summary>
    ''' A row with its height in twips, set by hand (fUnsynced), default format XF 15.
    ''' </summary>
    Public Shared Function CRow(ByVal Row As Integer, ByVal FirstCol As Integer, ByVal LastColPlus1 As Integer, ByVal Height As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_ROW, W(Row) & W(FirstCol) & W(LastColPlus1) & W(Height) & W(0) & W(0) & DW(&HF0140))
    End Function

    Public Shared Function CLabel(ByVal Row As Integer, ByVal Col As Integer, ByVal XF As Integer, ByVal Text As String) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_LABEL, W(Row) & W(Col) & W(XF) & XStr(Text, 2))
    End Function

    Public Shared Function CLabelSST(ByVal Row As Integer, ByVal Col As Integer, ByVal XF As Integer, ByVal Text As String) As ClsBiff.Biff
        If Not sstList.Contains(Text) Then sstList.Add(Text)
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_LABELSST, W(Row) & W(Col) & W(XF) & DW(sstList.IndexOf(Text)))
    End Function

    Public Shared Function CNumber(ByVal Row As Integer, ByVal Col As Integer, ByVal XF As Integer, ByVal Value As Double) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_NUMBER, W(Row) & W(Col) & W(XF) & Dbl(Value))
    End Function

    Public Shared Function CWindow2() As ClsBiff.Biff
        ' Grid, headers, zeros, automatic grid colour and outline symbols shown; selected and shown.
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_WINDOW2, W(&H6B6) & W(0) & W(0) & W(&H40) & W(0) & W(0) & W(0) & W(0) & W(0))
    End Function

    ''' <summary>
    ''' The OBJ record of picture Id: common data (a locked, printed picture), clipboard format
    ''' (neither metafile nor bitmap), picture options (automatic) and the end.
    ''' </summary>
    Public Shared Function CObjPicture(ByVal Id As Integer) As ClsBiff.Biff
        Return New ClsBiff.Biff(ClsRecTypes.RECTYPE_OBJ, W(&H15) & W(&H12) & W(8) & W(Id) & W(&H6011) & DW(0) & DW(0) & DW(0) & W(7) & W(2) & W(&HFFFF) & W(8) & W(2) & W(1) & DW(0))
    End Function
End Class
