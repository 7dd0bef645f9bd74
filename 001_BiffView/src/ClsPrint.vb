''' <summary>
''' Builds the HTML report in sbHtm: a page head, tables of BIFF records or of drawing trees, and
''' the page's end. A row shows the type, the length, the body in hex and its chars.
''' </summary>
Public Class ClsPrint
    Public Shared sbHtm As New System.Text.StringBuilder

    ' Record names by type, from the RECTYPE_ constants of ClsRecTypes; the first name wins.
    Private Shared BiffNames As Dictionary(Of Integer, String)

    Public Shared Sub PrintHead(ByVal Header As String)
        sbHtm.Length = 0
        sbHtm.Append("<!DOCTYPE html>")
        sbHtm.Append("<meta http-equiv='Content-Type' content='text/html;charset=ISO-8859-1'>")
        sbHtm.Append("<html>" & vbCrLf)
        sbHtm.Append("<head>" & vbCrLf)
        sbHtm.Append("<title>" & Header & "</title>" & vbCrLf)
        sbHtm.Append("<style>" & vbCrLf)
        sbHtm.Append("    td { font-family: Monospace, Courier; vertical-align: top; border-top: 1px solid black;padding-left:5px;}" & vbCrLf)
        sbHtm.Append("    table {border: 1px solid black; empty-cells:show; border-collapse:collapse}" & vbCrLf)
        sbHtm.Append("</style>" & vbCrLf)
        sbHtm.Append("</head>" & vbCrLf)
        sbHtm.Append("<body>" & vbCrLf)
    End Sub

    Public Shared Sub PrintFead()
        sbHtm.Append("</body>" & vbCrLf)
        sbHtm.Append("</html>" & vbCrLf)
    End Sub

    Public Shared Sub PrintTable(ByVal lBiff As List(Of ClsBiff.Biff), ByVal Title As String)
        PrintTitle(Title)
        For Each b As ClsBiff.Biff In lBiff
            ShowData("(" & Hex(b.RecType) & "h)" & GetBiffName(b.RecType), b.RecLen, DebugStr(b.Data), DebugStrChr(b.Data))
        Next
        sbHtm.Append("</table><br/>" & vbCrLf)
    End Sub

    Public Shared Sub PrintTable(ByVal Root As ClsMsdg.MSDG, ByVal Title As String)
        PrintTitle(Title)
        If Root IsNot Nothing Then PrintNodes(Root, 0)
        sbHtm.Append("</table><br/>" & vbCrLf)
    End Sub

    Private Shared Sub PrintTitle(ByVal Title As String)
        sbHtm.Append("<table>" & vbCrLf)
        sbHtm.Append("<tr style='background-color:green'><td colspan='4'>" & Title & "</td></tr>" & vbCrLf)
    End Sub

    ' Each level of nesting adds a "+" before the type; a container shows "{" and then its nodes.
    Private Shared Sub PrintNodes(ByVal Root As ClsMsdg.MSDG, ByVal Level As Integer)
        For Each n As ClsMsdg.MSDG In Root.nodes
            Dim Type As String = StrDup(Level, "+") & "(" & Hex(n.RecType) & Right("000" & Hex(n.VerInst), 4) & "h)"
            If ClsMsdg.IsContainer(n.RecType) Then
                ShowData(Type, n.RecLen, "{", "")
                PrintNodes(n, Level + 1)
            Else
                ShowData(Type, n.RecLen, DebugStr(n.Data), DebugStrChr(n.Data))
            End If
        Next
    End Sub

    Private Shared Function GetBiffName(ByVal RecType As Integer) As String
        If BiffNames Is Nothing Then
            BiffNames = New Dictionary(Of Integer, String)
            For Each fi As System.Reflection.FieldInfo In GetType(ClsRecTypes).GetFields()
                If Not BiffNames.ContainsKey(fi.GetValue(Nothing)) Then BiffNames.Add(fi.GetValue(Nothing), Mid(fi.Name, 9))
            Next
        End If
        If BiffNames.ContainsKey(RecType) Then Return BiffNames(RecType)
        Return ""
    End Function

    Private Shared Sub ShowData(ByVal Data1 As String, ByVal Data2 As String, ByVal Data3 As String, ByVal Data4 As String)
        sbHtm.Append("<tr>" & vbCrLf)
        sbHtm.Append("<td>" & Data1 & "</td><td>" & Data2 & "</td><td>" & Data3 & "</td><td>" & Data4 & "</td>" & vbCrLf)
        sbHtm.Append("</tr>" & vbCrLf)
    End Sub

    ' Each byte as two hex digits and a space, 16 bytes a line.
    Private Shared Function DebugStr(ByVal Str As String) As String
        Dim sb As New System.Text.StringBuilder
        Dim b() As Byte = System.Text.Encoding.GetEncoding("ISO-8859-1").GetBytes(Str)
        For I As Integer = 1 To b.Length
            sb.Append(Right("0" & Hex(b(I - 1)), 2) & " ")
            If I Mod 16 = 0 Then sb.Append("<br/>")
        Next
        Return sb.ToString
    End Function

    ' Each char, a control char as "." and "<" as "&lt;", 16 a line.
    Private Shared Function DebugStrChr(ByVal Str As String) As String
        Dim sb As New System.Text.StringBuilder
        For I As Integer = 1 To Str.Length
            Dim C As String = Mid(Str, I, 1)
            If AscW(C) < 32 Then C = "."
            If C = "<" Then C = "&lt;"
            sb.Append(C)
            If I Mod 16 = 0 Then sb.Append("<br/>")
        Next
        Return sb.ToString
    End Function
End Class
