' Stand-in for the fleet web server's upload.php, which can't be had here: reached through
' http_proxy, it stores each uploaded row in the uploads table of the PostgreSQL database, keyed by
' id, and answers OK or "Duplicate entry '<id>' for key 'PRIMARY'". Without an id it serves the page
' that the web page method fills and submits.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Npgsql
Imports NpgsqlTypes

Public Class UploadServer
    Private Shared ReadOnly Fields As String() = {"id", "deviceid", "gpstime", "lat", "lng", "speed", "power", "engine", "streetid", "barangayid", "cityid"}
    ' Where each field stands in a posted line: id|carid|gpstime|lat|lon|speed|power|acc|door|cityid|barangayid|streetid|stamp
    Private Shared ReadOnly PostedIndexes As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 11, 10, 9}
    Private Const Page As String = "<html><body><form method=""post"" action=""upload.php""><textarea id=""data"" name=""data""></textarea><input type=""submit"" id=""Submit"" value=""Submit""></form></body></html>"
    Private ReadOnly pgConnectionString As String

    Public Sub New(ByVal pgConnectionString As String)
        Me.pgConnectionString = pgConnectionString
    End Sub

    Public Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim request As String() = reader.ReadLine().Split(" "c)
            Dim contentLength As Integer = 0
            Dim line As String = reader.ReadLine()
            While line <> ""
                If line.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then contentLength = CInt(line.Substring(15).Trim())
                line = reader.ReadLine()
            End While
            Dim body(contentLength - 1) As Char
            reader.ReadBlock(body, 0, contentLength)

            Dim reply As String
            Dim query = Form(New Uri(New Uri("http://localhost/"), request(1)).Query.TrimStart("?"c))
            If request(0) = "POST" Then
                Dim replies As New List(Of String)
                For Each posted In Form(New String(body))("data").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim parts As String() = posted.Split("|"c)
                    replies.Add(Store(PostedIndexes.Select(Function(index) parts(index)).ToArray()))
                Next
                reply = String.Join(vbLf, replies)
            ElseIf query.ContainsKey("id") Then
                reply = Store(Fields.Select(Function(field) If(query.ContainsKey(field), query(field), Nothing)).ToArray())
            Else
                reply = Page
            End If

            Dim bytes As Byte() = Encoding.UTF8.GetBytes(reply)
            Dim header As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/html" & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(header, 0, header.Length)
            stream.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    Private Shared Function Form(ByVal text As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each pair In text.Split("&"c, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = pair.Split("="c, 2)
            values(WebUtility.UrlDecode(parts(0))) = WebUtility.UrlDecode(If(parts.Length > 1, parts(1), ""))
        Next
        Return values
    End Function

    ' values follow Fields.
    Private Function Store(ByVal values As String()) As String
        Using pg As New NpgsqlConnection(pgConnectionString), command As New NpgsqlCommand("INSERT INTO uploads (" & String.Join(", ", Fields) & ") VALUES (@" & String.Join(", @", Fields) & ")", pg)
            For i As Integer = 0 To Fields.Length - 1
                command.Parameters.Add(New NpgsqlParameter(Fields(i), NpgsqlDbType.Unknown) With {.Value = If(CObj(values(i)), DBNull.Value)})
            Next
            pg.Open()
            Try
                command.ExecuteNonQuery()
            Catch ex As PostgresException When ex.SqlState = PostgresErrorCodes.UniqueViolation
                Return "Duplicate entry '" & values(0) & "' for key 'PRIMARY'"
            End Try
        End Using
        Return "OK"
    End Function
End Class
