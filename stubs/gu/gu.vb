' Stand-in for gu.exe, the policy helper that iProtect embeds as its gu resource: a small working
' replacement written from iProtect's calls. "gu /r Registry.txt /w Registry.pol" turns the policy
' text that Form1 writes into the binary Registry.pol of the registry policy file format.
Module Program

    Function Main(args() As String) As Integer
        Dim textFile As String = Nothing
        Dim polFile As String = Nothing
        For i As Integer = 0 To args.Length - 2
            If args(i) = "/r" Then textFile = args(i + 1)
            If args(i) = "/w" Then polFile = args(i + 1)
        Next
        If textFile Is Nothing Or polFile Is Nothing Then
            Console.Error.WriteLine("usage: gu /r <policy text> /w <Registry.pol>")
            Return 2
        End If

        ' A record is four lines: Computer or User, key path, value name, TYPE:data. Comment lines
        ' (;) and blank lines carry nothing.
        Dim lines As New List(Of String)
        For Each line As String In File.ReadAllLines(textFile)
            If line.Trim() <> "" And Not line.StartsWith(";") Then lines.Add(line)
        Next
        Using pol As New BinaryWriter(File.Create(polFile))
            pol.Write(&H67655250)
            pol.Write(1)
            For r As Integer = 0 To lines.Count - 4 Step 4
                WriteEntry(pol, lines(r + 1), lines(r + 2), lines(r + 3))
            Next
        End Using
        Return 0
    End Function

    ' Writes [key;value;type;size;data] in UTF-16LE, key and value name ending in a null.
    Sub WriteEntry(pol As BinaryWriter, key As String, valueName As String, typedData As String)
        Dim kind As String = typedData.Split(":"c)(0)
        Dim text As String = Mid(typedData, kind.Length + 2)
        Dim unicode As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim type As Integer
        Dim data() As Byte
        Select Case kind
            Case "CREATEKEY"
                type = 0
                valueName = ""
                data = {}
            Case "SZ"
                type = 1
                data = unicode.GetBytes(text & vbNullChar)
            Case "MULTISZ"
                type = 7
                Dim items() As String = text.Split({"\0"}, StringSplitOptions.RemoveEmptyEntries)
                data = unicode.GetBytes(String.Join(vbNullChar, items) & vbNullChar & vbNullChar)
            Case "BINARY"
                type = 3
                Dim pairs() As String = text.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                data = Array.ConvertAll(pairs, Function(p) Convert.ToByte(p, 16))
            Case "DWORD"
                type = 4
                data = BitConverter.GetBytes(CUInt(text))
            Case "QWORD"
                type = 11
                data = BitConverter.GetBytes(CULng(text))
            Case Else
                Throw New InvalidDataException("Unknown value type in " & typedData)
        End Select
        pol.Write(unicode.GetBytes("[" & key & vbNullChar & ";" & valueName & vbNullChar & ";"))
        pol.Write(type)
        pol.Write(unicode.GetBytes(";"))
        pol.Write(data.Length)
        pol.Write(unicode.GetBytes(";"))
        pol.Write(data)
        pol.Write(unicode.GetBytes("]"))
    End Sub

End Module
