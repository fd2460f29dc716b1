' Stand-in for the HamCall lookup service, which cannot be reached from this machine. Serves
' http://127.0.0.1:PORT/call (PORT is the first argument, 8077 by default) from accounts.tsv
' (username, password) and calls.tsv (callsign and its fields) beside it. A bad username or
' password answers a text with ERROR, an unknown call NOT FOUND, and a known call (any case) its
' fields, each behind its marker character, as text/plain in ISO-8859-1.
Imports System.IO
Imports System.Net
Imports System.Text

Module HamCall
    ' Marker characters, in the order of the columns of calls.tsv: callsign, first name, last (or
    ' full) name, street, country, city, state, ZIP, county, grid, previous call, QSL info, IOTA.
    ReadOnly Markers() As Integer = {181, 184, 186, 188, 189, 191, 192, 193, 198, 202, 204, 208, 218}
    ReadOnly Latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")

    Sub Main(args() As String)
        Dim port = If(args.Length > 0, args(0), "8077")
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/call/")
        listener.Start()
        Console.WriteLine("HamCall stand-in on http://127.0.0.1:" & port & "/call")
        Do
            Dim context = listener.GetContext()
            Dim q = context.Request.QueryString
            Dim data = Latin1.GetBytes(Answer(q("username"), q("password"), q("callsign")))
            context.Response.ContentType = "text/plain; charset=ISO-8859-1"
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Loop
    End Sub

    Function Answer(username As String, password As String, callsign As String) As String
        If Not Rows("accounts.tsv").Exists(Function(a) a(0) = username AndAlso a(1) = password) Then
            Return "ERROR: username or password is not valid"
        End If
        Dim fields = Rows("calls.tsv").Find(Function(c) String.Equals(c(0), callsign, StringComparison.OrdinalIgnoreCase))
        If fields Is Nothing Then Return "NOT FOUND: " & callsign
        Dim reply As New StringBuilder()
        For i = 0 To Markers.Length - 1
            reply.Append(ChrW(Markers(i))).Append(If(i < fields.Length, fields(i), ""))
        Next
        Return reply.ToString()
    End Function

    ' The lines of a tab-separated file beside this program, split; lines starting with # are left out.
    Function Rows(name As String) As List(Of String())
        Dim path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
        Dim result As New List(Of String())
        For Each line In File.ReadAllLines(path, Encoding.UTF8)
            If line <> "" AndAlso Not line.StartsWith("#") Then result.Add(line.Split(ControlChars.Tab))
        Next
        Return result
    End Function
End Module
