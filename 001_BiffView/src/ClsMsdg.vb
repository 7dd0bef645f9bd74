''' <summary>
''' Office drawing records: the tree that MSODRAWINGGROUP (EBh) and MSODRAWING (ECh) records hold.
''' Each record has an 8-byte header, version and instance (2 bytes), type (2 bytes) and length
''' (4 bytes); types F000h to F004h are containers, whose body is the records inside them.
''' </summary>
Public Class ClsMsdg
    Public Class MSDG
        ' Version in the low 4 bits, instance in the high 12.
        Public VerInst As Integer
        Public RecType As Integer
        Public RecLen As Integer
        Public Data As String = ""
        Public xAdr As Integer
        Public nodes As New List(Of MSDG)

        Public Sub New()
        End Sub

        Public Sub New(ByVal VerInst As Integer, ByVal RecType As Integer, ByVal Data As String)
            Me.VerInst = VerInst
            Me.RecType = RecType
            Me.Data = Data
            Me.RecLen = Data.Length
        End Sub
    End Class

    Public Shared Function IsContainer(ByVal RecType As Integer) As Boolean
        Return RecType >= &HF000 And RecType <= &HF004
    End Function

    ''' <summary>
    ''' Parses the records in Data into the nodes of Root; xAdr is the offset of Data's first byte.
    ''' </summary>
    Public Shared Sub Load(ByVal Data As String, ByVal Root As MSDG, Optional ByVal xAdr As Integer = 0)
        Dim I As Integer = 0
        ' Fewer than 8 bytes left hold no header.
        Do While Data.Length - I > 7
            Dim n As New MSDG(CInt(ClsBiff.StrToNum(Data, I, 2)), CInt(ClsBiff.StrToNum(Data, I + 2, 2)), "")
            n.RecLen = CInt(ClsBiff.StrToNum(Data, I + 4, 4))
            n.xAdr = xAdr + I
            Dim Body As String = Mid(Data, I + 9, n.RecLen)
            If IsContainer(n.RecType) Then Load(Body, n, n.xAdr + 8) Else n.Data = Body
            Root.nodes.Add(n)
            I += 8 + n.RecLen
        Loop
    End Sub

    ''' <summary>
    ''' Sets the length of every container from its children, and the instance of the blip store
    ''' (F001h) to its number of BSE records.
    ''' </summary>
    Public Shared Sub UpdateLen(ByVal Root As MSDG)
        For Each n As MSDG In Root.nodes
            UpdateLen(n)
            If IsContainer(n.RecType) Then
                n.RecLen = 0
                For Each c As MSDG In n.nodes
                    n.RecLen += 8 + c.RecLen
                Next
            End If
            If n.RecType = &HF001 Then n.VerInst = n.nodes.Count * 16 + &HF
        Next
    End Sub

    ''' <summary>
    ''' Sets the offset of every record, the nodes of Root starting at xAdr.
    ''' </summary>
    Public Shared Sub UpdateAdr(ByVal Root As MSDG, Optional ByVal xAdr As Integer = 0)
        For Each n As MSDG In Root.nodes
            n.xAdr = xAdr
            UpdateAdr(n, xAdr + 8)
            xAdr += 8 + n.RecLen
        Next
    End Sub

    ''' <summary>
    ''' Gives the bytes of the nodes of Root, each with its header and what it holds.
    ''' </summary>
    Public Shared Function NodesToStr(ByVal Root As MSDG) As String
        Dim S As New System.Text.StringBuilder
        For Each n As MSDG In Root.nodes
            S.Append(ClsRecDef.W(n.VerInst) & ClsRecDef.W(n.RecType) & ClsRecDef.DW(n.RecLen))
            If IsContainer(n.RecType) Then S.Append(NodesToStr(n)) Else S.Append(n.Data)
        Next
        Return S.ToString
    End Function

    ' The drawing group container.
    Public Shared Function CF000() As MSDG
        Return New MSDG(&HF, &HF000, "")
    End Function

    ''' <summary>
    ''' The drawing group: next free shape id, one id cluster, Shapes shapes in one drawing, and
    ''' the cluster of drawing 1 using Shapes ids.
    ''' </summary>
    Public Shared Function CF0060000(ByVal Shapes As Integer) As MSDG
        Return New MSDG(0, &HF006, ClsRecDef.DW(&H400 + Shapes) & ClsRecDef.DW(2) & ClsRecDef.DW(Shapes) & ClsRecDef.DW(1) & ClsRecDef.DW(1) & ClsRecDef.DW(Shapes))
    End Function

    ' The blip store container.
    Public Shared Function CF001() As MSDG
        Return New MSDG(&HF, &HF001, "")
    End Function

    ''' <summary>
    ''' A BSE holding the JPEG Img (one char a byte): its type (JPEG for Windows and Mac), its id
    ''' (the MD5 of its bytes), its size, one reference, then the blip record (F01Dh) itself.
    ''' </summary>
    Public Shared Function CF007(ByVal Img As String) As MSDG
        Dim md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim Uid As String = System.Text.Encoding.GetEncoding("ISO-8859-1").GetString(md5.ComputeHash(System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(Img)))
        Dim Blip As String = ClsRecDef.W(&H46A0) & ClsRecDef.W(&HF01D) & ClsRecDef.DW(17 + Img.Length) & Uid & ClsBiff.NumToStr(&HFF, 1) & Img
        Return New MSDG(&H52, &HF007, ClsBiff.NumToStr(5, 1) & ClsBiff.NumToStr(5, 1) & Uid & ClsRecDef.W(&HFF) & ClsRecDef.DW(Blip.Length) & ClsRecDef.DW(1) & ClsRecDef.DW(0) & ClsRecDef.DW(0) & Blip)
    End Function

    ''' <summary>
    ''' The default properties: text fits the shape, fill and line colours.
    ''' </summary>
    Public Shared Function CF00B0033() As MSDG
        Return New MSDG(&H33, &HF00B, ClsRecDef.W(&HBF) & ClsRecDef.DW(&H80008) & ClsRecDef.W(&H181) & ClsRecDef.DW(&H8000041) & ClsRecDef.W(&H1C0) & ClsRecDef.DW(&H8000040))
    End Function

    ' The colours of the split menu.
    Public Shared Function CF11E0040() As MSDG
        Return New MSDG(&H40, &HF11E, ClsRecDef.DW(&H800000D) & ClsRecDef.DW(&H800000C) & ClsRecDef.DW(&H8000017) & ClsRecDef.DW(&H100000F7))
    End Function

    ' The drawing container of a sheet.
    Public Shared Function CF002() As MSDG
        Return New MSDG(&HF, &HF002, "")
    End Function

    ' The shape group container.
    Public Shared Function CF003() As MSDG
        Return New MSDG(&HF, &HF003, "")
    End Function

    ' The shape container.
    Public Shared Function CF004() As MSDG
        Return New MSDG(&HF, &HF004, "")
    End Function

    ''' <summary>
    ''' Drawing 1: its number of shapes and its last shape id.
    ''' </summary>
    Public Shared Function CF0080010(ByVal Shapes As Integer) As MSDG
        Return New MSDG(&H10, &HF008, ClsRecDef.DW(Shapes) & ClsRecDef.DW(&H400 + Shapes))
    End Function

    ' The rectangle of the shape group.
    Public Shared Function CF0090001() As MSDG
        Return New MSDG(1, &HF009, ClsRecDef.DW(0) & ClsRecDef.DW(0) & ClsRecDef.DW(0) & ClsRecDef.DW(0))
    End Function

    ' The group shape, shape id 400h: a group and the patriarch.
    Public Shared Function CF00A0002() As MSDG
        Return New MSDG(2, &HF00A, ClsRecDef.DW(&H400) & ClsRecDef.DW(5))
    End Function

    ' Picture frame shape N, shape id 400h + N, with an anchor and a shape type.
    Public Shared Function CF00A04B2(ByVal N As Integer) As MSDG
        Return New MSDG(&H4B2, &HF00A, ClsRecDef.DW(&H400 + N) & ClsRecDef.DW(&HA00))
    End Function

    ''' <summary>
    ''' A picture's properties: the BSE it shows (counting from 1) and its name, which follows
    ''' the property table in UTF-16 with a closing null.
    ''' </summary>
    Public Shared Function CF00B0023(ByVal Bse As Integer, ByVal Name As String) As MSDG
        Dim Nm As String = System.Text.Encoding.GetEncoding("ISO-8859-1").GetString(System.Text.Encoding.Unicode.GetBytes(Name & ChrW(0)))
        Return New MSDG(&H23, &HF00B, ClsRecDef.W(&H4104) & ClsRecDef.DW(Bse) & ClsRecDef.W(&HC105) & ClsRecDef.DW(Nm.Length) & Nm)
    End Function

    ''' <summary>
    ''' The anchor of a picture of Width by Height pixels whose top left corner is dX 1/1024 of a
    ''' column and dY 1/256 of a row into the cell at Col, Row; the size is counted in columns of
    ''' 64 pixels and rows of 17.
    ''' </summary>
    Public Shared Function CF0100000(ByVal Col As Integer, ByVal Row As Integer, ByVal dX As Integer, ByVal dY As Integer, ByVal Width As Integer, ByVal Height As Integer) As MSDG
        Dim X As Integer = dX + Width * 1024 \ 64
        Dim Y As Integer = dY + Height * 256 \ 17
        Return New MSDG(0, &HF010, ClsRecDef.W(0) & ClsRecDef.W(Col) & ClsRecDef.W(dX) & ClsRecDef.W(Row) & ClsRecDef.W(dY) & ClsRecDef.W(Col + X \ 1024) & ClsRecDef.W(X Mod 1024) & ClsRecDef.W(Row + Y \ 256) & ClsRecDef.W(Y Mod 256))
    End Function

    ' The client data that ends a shape in a sheet; its OBJ record follows it.
    Public Shared Function CF0110000() As MSDG
        Return New MSDG(0, &HF011, "")
    End Function
End Class
