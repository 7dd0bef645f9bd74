''' <summary>
''' Reads and writes the BIFF8 records of a workbook's "Workbook" stream. Bytes are held as
''' strings of one char a byte, turned from and into bytes through ISO-8859-1, which keeps every
''' byte on any system, as Form1 reads the pictures.
''' </summary>
Public Class ClsBiff
    ''' <summary>
    ''' One BIFF record: its type, its length, its body and xAdr, its offset in the stream.
    ''' </summary>
    Public Class Biff
        Public RecType As Integer
        Public RecLen As Integer
        Public Data As String
        Public xAdr As Integer

        Public Sub New(ByVal RecType As Integer, ByVal Data As String)
            Me.RecType = RecType
            Me.RecLen = Data.Length
            Me.Data = Data
        End Sub
    End Class

    ' The drawing data of the last workbook loaded: MSODRAWINGGROUP (EBh) and MSODRAWING (ECh),
    ' each with its CONTINUE records.
    Public Shared BiffDataStrEBH As New System.Text.StringBuilder
    Public Shared BiffDataStrECH As New System.Text.StringBuilder

    ' The longest body a BIFF8 record may have; the rest goes into CONTINUE records.
    Private Const MaxRecLen As Integer = 8224

    ''' <summary>
    ''' Gives the lowest Bytes bytes of Value, little-endian, one char a byte.
    ''' </summary>
    Public Shared Function NumToStr(ByVal Value As Long, ByVal Bytes As Integer) As String
        Return System.Text.Encoding.GetEncoding("ISO-8859-1").GetString(BitConverter.GetBytes(Value), 0, Bytes)
    End Function

    ''' <summary>
    ''' Reads the little-endian number of Bytes bytes at Pos (counting from 0) in Str.
    ''' </summary>
    Public Shared Function StrToNum(ByVal Str As String, ByVal Pos As Integer, ByVal Bytes As Integer) As Long
        Dim b(7) As Byte
        System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(Str, Pos, Bytes, b, 0)
        Return BitConverter.ToInt64(b, 0)
    End Function

    Public Shared Sub LoadWorkbook(ByVal Path As String, ByVal lBiff As List(Of Biff))
        Dim ms As New System.IO.MemoryStream
        Using root As OpenMcdf.RootStorage = OpenMcdf.RootStorage.OpenRead(Path)
            Using st As OpenMcdf.CfbStream = root.OpenStream("Workbook")
                st.CopyTo(ms)
            End Using
        End Using
        Dim Data As String = System.Text.Encoding.GetEncoding("ISO-8859-1").GetString(ms.ToArray)

        BiffDataStrEBH.Length = 0
        BiffDataStrECH.Length = 0
        Dim LastType As Integer = 0
        Dim I As Integer = 0
        ' A header is 4 bytes, type then length; fewer bytes left hold no record.
        Do While Data.Length - I > 3
            Dim b As New Biff(CInt(StrToNum(Data, I, 2)), Mid(Data, I + 5, CInt(StrToNum(Data, I + 2, 2))))
            I += 4 + b.RecLen
            ' LastType is the record that a CONTINUE continues.
            If b.RecType <> ClsRecTypes.RECTYPE_CONTINUE Then LastType = b.RecType
            If LastType = ClsRecTypes.RECTYPE_MSODRAWINGGROUP Then BiffDataStrEBH.Append(b.Data)
            If LastType = ClsRecTypes.RECTYPE_MSODRAWING Then BiffDataStrECH.Append(b.Data)
            lBiff.Add(b)
        Loop
        UpdateAdr(lBiff)
    End Sub

    Public Shared Sub SaveWorkbook(ByVal Path As String, ByVal lBiff As List(Of Biff))
        Dim S As New System.Text.StringBuilder
        For Each b As Biff In lBiff
            S.Append(NumToStr(b.RecType, 2) & NumToStr(b.RecLen, 2) & b.Data)
        Next
        Dim Data() As Byte = System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(S.ToString)
        Using root As OpenMcdf.RootStorage = OpenMcdf.RootStorage.Create(Path)
            Using st As OpenMcdf.CfbStream = root.CreateStream("Workbook")
                st.Write(Data, 0, Data.Length)
            End Using
        End Using
    End Sub

    Public Shared Sub UpdateAdr(ByVal lBiff As List(Of Biff))
        Dim xAdr As Integer = 0
        For Each b As Biff In lBiff
            b.xAdr = xAdr
            xAdr += 4 + b.RecLen
        Next
    End Sub

    ''' <summary>
    ''' Gives the index of the N-th record (counting from 0) of type RecType, or -1.
    ''' </summary>
    Public Shared Function GetIndex(ByVal lBiff As List(Of Biff), ByVal RecType As Integer, ByVal N As Integer) As Integer
        For I As Integer = 0 To lBiff.Count - 1
            If lBiff(I).RecType = RecType Then
                If N = 0 Then Return I
                N -= 1
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Inserts at Index the MSODRAWINGGROUP holding the drawing tree nEB, with CONTINUE records
    ''' for what does not fit.
    ''' </summary>
    Public Shared Sub AddDgEB(ByVal lBiff As List(Of Biff), ByVal Index As Integer, ByVal nEB As ClsMsdg.MSDG)
        Dim S As String = ClsMsdg.NodesToStr(nEB)
        Dim RecType As Integer = ClsRecTypes.RECTYPE_MSODRAWINGGROUP
        Do
            lBiff.Insert(Index, New Biff(RecType, Left(S, MaxRecLen)))
            Index += 1
            S = Mid(S, MaxRecLen + 1)
            RecType = ClsRecTypes.RECTYPE_CONTINUE
        Loop While S.Length > 0
    End Sub

    ''' <summary>
    ''' Inserts at Index the MSODRAWING records holding the drawing tree nEC. Each record ends
    ''' after a shape's client data (F011h) and is followed by the OBJ record of that shape. The
    ''' offsets of nEC must be up to date (ClsMsdg.UpdateAdr).
    ''' </summary>
    Public Shared Sub AddDgEC(ByVal lBiff As List(Of Biff), ByVal Index As Integer, ByVal nEC As ClsMsdg.MSDG)
        Dim S As String = ClsMsdg.NodesToStr(nEC)
        Dim Ends As New List(Of Integer)
        FindClientData(nEC, Ends)
        Dim Pos As Integer = 0
        For I As Integer = 0 To Ends.Count - 1
            lBiff.Insert(Index, New Biff(ClsRecTypes.RECTYPE_MSODRAWING, Mid(S, Pos + 1, Ends(I) - Pos)))
            lBiff.Insert(Index + 1, ClsRecDef.CObjPicture(I + 1))
            Index += 2
            Pos = Ends(I)
        Next
        If Pos < S.Length Then lBiff.Insert(Index, New Biff(ClsRecTypes.RECTYPE_MSODRAWING, Mid(S, Pos + 1)))
    End Sub

    Private Shared Sub FindClientData(ByVal Root As ClsMsdg.MSDG, ByVal Ends As List(Of Integer))
        For Each n As ClsMsdg.MSDG In Root.nodes
            If n.RecType = &HF011 Then Ends.Add(n.xAdr + 8 + n.RecLen)
            FindClientData(n, Ends)
        Next
    End Sub

    ''' <summary>
    ''' Inserts at Index the SST of the strings in sstList; its total count is the number of
    ''' LABELSST records in lBiff.
    ''' </summary>
    Public Shared Sub AddSSTFD(ByVal lBiff As List(Of Biff), ByVal Index As Integer, ByVal sstList As List(Of String))
        Dim Total As Integer = 0
        For Each b As Biff In lBiff
            If b.RecType = ClsRecTypes.RECTYPE_LABELSST Then Total += 1
        Next
        Dim S As String = ClsRecDef.DW(Total) & ClsRecDef.DW(sstList.Count)
        For Each Str As String In sstList
            S &= ClsRecDef.XStr(Str, 2)
        Next
        lBiff.Insert(Index, New Biff(ClsRecTypes.RECTYPE_SST, S))
    End Sub

    ''' <summary>
    ''' Inserts the EXTSST after the SST: the stream offset of every eighth string, and its offset
    ''' in the SST record counted from the record's header.
    ''' </summary>
    Public Shared Sub AddEXTSSTFF(ByVal lBiff As List(Of Biff))
        Dim Index As Integer = GetIndex(lBiff, ClsRecTypes.RECTYPE_SST, 0)
        UpdateAdr(lBiff)
        Dim Sst As Biff = lBiff(Index)
        Dim S As String = ClsRecDef.W(8)
        Dim Pos As Integer = 8
        Dim N As Integer = 0
        Do While Pos < Sst.RecLen
            If N Mod 8 = 0 Then S &= ClsRecDef.DW(Sst.xAdr + 4 + Pos) & ClsRecDef.W(4 + Pos) & ClsRecDef.W(0)
            ' Each string is its length (2 bytes), a flags byte and its chars.
            Pos += 3 + CInt(StrToNum(Sst.Data, Pos, 2))
            N += 1
        Loop
        lBiff.Insert(Index + 1, New Biff(ClsRecTypes.RECTYPE_EXTSST, S))
    End Sub
End Class
