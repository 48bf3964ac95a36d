' Stand-in for SQL Server, which can't be had here: speaks as much TDS as Mono's SqlClient uses
' (PRELOGIN without encryption, LOGIN7 accepting any login, SQL batches, the RPC call of
' sp_executesql) and hands each statement to PostgreSQL, translating only what PostgreSQL lacks:
' TOP n becomes LIMIT n and [name] becomes name.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Public Class TdsServer
    Private Const PacketSize As Integer = 4096
    ' Latin1_General_CI_AS
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly pgConnectionString As String
    Private ReadOnly schemaText As String

    Public Sub New(ByVal pgConnectionString As String, ByVal schemaText As String)
        Me.pgConnectionString = pgConnectionString
        Me.schemaText = schemaText
    End Sub

    Public Sub Serve(ByVal client As TcpClient)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Do
                    Dim type As Byte
                    Dim message As Byte() = ReadMessage(stream, type)
                    ' Only these four message types get an answer. Any other type, such as an
                    ' attention signal or a transaction manager request, is read and then dropped
                    ' without a reply, whereas SQL Server answers them.
                    Select Case type
                        Case &H12 : Send(stream, PreloginReply())
                        Case &H10 : Send(stream, LoginReply())
                        Case &H1 : Send(stream, Run(Encoding.Unicode.GetString(message, HeadersLength(message), message.Length - HeadersLength(message)), New Dictionary(Of String, String)))
                        Case &H3 : Send(stream, RunRpc(message))
                    End Select
                Loop
            End Using
        Catch ex As EndOfStreamException
            ' The client closed its connection.
        Catch ex As IOException
        End Try
    End Sub

    Private Shared Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            stream.ReadExactly(header)
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            stream.ReadExactly(body)
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Shared Sub Send(ByVal stream As Stream, ByVal payload As Byte())
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim length As Integer = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + length = payload.Length
            Dim header As Byte() = {4, If(last, CByte(1), CByte(0)), CByte((length + 8) >> 8), CByte((length + 8) And 255), 0, 0, packetId, 0}
            stream.Write(header, 0, 8)
            stream.Write(payload, offset, length)
            offset += length
            packetId = CByte((packetId + 1) And 255)
            If last Then Exit Do
        Loop
    End Sub

    Private Shared Function Token(ByVal write As Action(Of BinaryWriter)) As Byte()
        Dim buffer As New MemoryStream
        write(New BinaryWriter(buffer))
        Return buffer.ToArray()
    End Function

    ' A token whose body follows its USHORT length.
    Private Shared Sub Sized(ByVal w As BinaryWriter, ByVal tokenType As Byte, ByVal write As Action(Of BinaryWriter))
        Dim body As Byte() = Token(write)
        w.Write(tokenType)
        w.Write(CUShort(body.Length))
        w.Write(body)
    End Sub

    Private Shared Sub BVarChar(ByVal w As BinaryWriter, ByVal text As String)
        w.Write(CByte(text.Length))
        w.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Private Shared Sub Done(ByVal w As BinaryWriter, ByVal status As UShort, ByVal rowCount As Long)
        w.Write(CByte(&HFD))
        w.Write(status)
        w.Write(CUShort(0))
        w.Write(rowCount)
    End Sub

    Private Shared Function PreloginReply() As Byte()
        ' VERSION at offset 11, ENCRYPTION at 17 answering ENCRYPT_NOT_SUP.
        Return {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
    End Function

    Private Shared Function LoginReply() As Byte()
        Return Token(Sub(w)
                         Sized(w, &HE3, Sub(b)
                                            b.Write(CByte(1))
                                            ' The new database is always GPS, whatever database
                                            ' the login asked for, whereas SQL Server switches to
                                            ' the database named in the login or to the login's
                                            ' default.
                                            BVarChar(b, "GPS")
                                            BVarChar(b, "master")
                                        End Sub)
                         Sized(w, &HE3, Sub(b)
                                            b.Write(CByte(7))
                                            b.Write(CByte(5))
                                            b.Write(Collation)
                                            b.Write(CByte(0))
                                        End Sub)
                         ' The packet size is fixed at 4096 and announced whatever size the client
                         ' asked for, whereas SQL Server agrees on the size that the client
                         ' requests.
                         Sized(w, &HE3, Sub(b)
                                            b.Write(CByte(4))
                                            BVarChar(b, PacketSize.ToString())
                                            BVarChar(b, PacketSize.ToString())
                                        End Sub)
                         Sized(w, &HAD, Sub(b)
                                            b.Write(CByte(1))
                                            b.Write(New Byte() {&H74, 0, 0, 4})
                                            BVarChar(b, "Microsoft SQL Server")
                                            b.Write(New Byte() {15, 0, 7, &HD0})
                                        End Sub)
                         Done(w, 0, 0)
                     End Sub)
    End Function

    Private Shared Function HeadersLength(ByVal message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    ' sp_executesql: the statement, the parameter declarations, then the named parameters.
    Private Function RunRpc(ByVal message As Byte()) As Byte()
        Dim pos As Integer = HeadersLength(message)
        Dim nameLength As Integer = BitConverter.ToUInt16(message, pos)
        pos += If(nameLength = &HFFFF, 4, 2 + nameLength * 2) + 2
        Dim values As New List(Of KeyValuePair(Of String, String))
        While pos < message.Length
            Dim name As String = Encoding.Unicode.GetString(message, pos + 1, message(pos) * 2)
            pos += 1 + message(pos) * 2 + 2
            Dim value As String = Nothing
            If message(pos - 1) = &H6F Then
                ' DATETIMN: its length, then days since 1900-01-01 and 1/300 seconds since midnight.
                If message(pos + 1) = 8 Then value = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(message, pos + 2)).AddTicks(BitConverter.ToUInt32(message, pos + 6) * 100000L \ 3).ToString("yyyy-MM-dd HH:mm:ss.fff")
                pos += 2 + message(pos + 1)
            Else
                ' Any parameter type other than DATETIMN is read as NVARCHAR here, whereas SQL
                ' Server accepts every TDS parameter type.
                Dim maxLength As Integer = BitConverter.ToUInt16(message, pos)
                pos += 2 + Collation.Length
                If maxLength = &HFFFF Then
                    Dim text As New MemoryStream
                    If BitConverter.ToUInt64(message, pos) <> UInt64.MaxValue Then
                        Dim chunk As Integer
                        Do
                            chunk = BitConverter.ToInt32(message, pos + 8)
                            text.Write(message, pos + 12, chunk)
                            pos += 4 + chunk
                        Loop While chunk > 0
                        value = Encoding.Unicode.GetString(text.ToArray())
                    End If
                    pos += 8
                Else
                    Dim length As Integer = BitConverter.ToUInt16(message, pos)
                    If length <> &HFFFF Then value = Encoding.Unicode.GetString(message, pos + 2, length) Else length = 0
                    pos += 2 + length
                End If
            End If
            values.Add(New KeyValuePair(Of String, String)(name, value))
        End While
        Dim parameters As New Dictionary(Of String, String)
        For Each parameter In values.Skip(2)
            parameters(parameter.Key) = parameter.Value
        Next
        Return Run(values(0).Value, parameters)
    End Function

    Private Function Run(ByVal sql As String, ByVal parameters As Dictionary(Of String, String)) As Byte()
        Try
            ' Each statement runs on a new PostgreSQL connection, so nothing of a session, such as
            ' an open transaction or a temporary table, carries over from one batch to the next,
            ' unlike on a SQL Server connection.
            Using pg As New NpgsqlConnection(pgConnectionString), command As New NpgsqlCommand(Translate(sql), pg)
                For Each parameter In parameters
                    ' Untyped, so that PostgreSQL converts the text to the column's type.
                    command.Parameters.Add(New NpgsqlParameter(parameter.Key, NpgsqlDbType.Unknown) With {.Value = If(CObj(parameter.Value), DBNull.Value)})
                Next
                pg.Open()
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    ' Only the first result set is written, whereas SQL Server sends one result
                    ' set for each statement in a batch.
                    Return Token(Sub(w) WriteResult(w, reader, sql))
                End Using
            End Using
        Catch ex As PostgresException
            Return Token(Sub(w)
                             Sized(w, &HAA, Sub(b)
                                                ' Every PostgreSQL error goes out as error number
                                                ' 50000 with state 1 and severity 16, where SQL
                                                ' Server would give the error's own number and
                                                ' severity.
                                                b.Write(50000)
                                                b.Write(CByte(1))
                                                b.Write(CByte(16))
                                                b.Write(CUShort(ex.MessageText.Length))
                                                b.Write(Encoding.Unicode.GetBytes(ex.MessageText))
                                                BVarChar(b, "StandIn")
                                                BVarChar(b, "")
                                                b.Write(1)
                                            End Sub)
                             Done(w, 2, 0)
                         End Sub)
        End Try
    End Function

    Private Shared Function Translate(ByVal sql As String) As String
        sql = Regex.Replace(sql, "\[(\w+)\]", "$1")
        Dim top As Match = Regex.Match(sql, "\bTOP\s+(\d+)\s", RegexOptions.IgnoreCase)
        If top.Success Then sql = sql.Remove(top.Index, top.Length) & " LIMIT " & top.Groups(1).Value
        Return sql
    End Function

    ' PostgreSQL folds names to lower case; SqlClient gets them spelled as in the statement or the schema.
    Private Function Spelled(ByVal name As String, ByVal sql As String) As String
        For Each source As String In {sql, schemaText}
            Dim found As Match = Regex.Match(source, "\b" & Regex.Escape(name) & "\b", RegexOptions.IgnoreCase)
            If found.Success Then Return found.Value
        Next
        Return name
    End Function

    Private Sub WriteResult(ByVal w As BinaryWriter, ByVal reader As NpgsqlDataReader, ByVal sql As String)
        Dim rows As Long = 0
        If reader.FieldCount > 0 Then
            Dim types(reader.FieldCount - 1) As Type
            w.Write(CByte(&H81))
            w.Write(CUShort(reader.FieldCount))
            For i As Integer = 0 To reader.FieldCount - 1
                types(i) = reader.GetFieldType(i)
                w.Write(0)
                w.Write(CUShort(1))
                If TypeInfo(types(i)) IsNot Nothing Then
                    w.Write(TypeInfo(types(i)))
                Else
                    ' Any other column type, whether text, GUID or bytes, is described as
                    ' NVARCHAR(8000), and its value is sent as text.
                    w.Write(CByte(&HE7))
                    w.Write(CUShort(8000))
                    w.Write(Collation)
                End If
                BVarChar(w, Spelled(reader.GetName(i), sql))
            Next
            While reader.Read()
                rows += 1
                w.Write(CByte(&HD1))
                For i As Integer = 0 To reader.FieldCount - 1
                    WriteValue(w, types(i), If(reader.IsDBNull(i), Nothing, reader.GetValue(i)))
                Next
            End While
        Else
            rows = reader.RecordsAffected
        End If
        Done(w, &H10, rows)
    End Sub

    ' BITN, INTN, FLTN or DATETIMN with its length; Nothing for NVARCHAR.
    Private Shared Function TypeInfo(ByVal type As Type) As Byte()
        Select Case type
            Case GetType(Boolean) : Return {&H68, 1}
            ' Short is sent as a 4-byte INT and Decimal as an 8-byte FLOAT, where SQL Server would
            ' send SMALLINT and DECIMAL with its precision and scale.
            Case GetType(Short), GetType(Integer) : Return {&H26, 4}
            Case GetType(Long) : Return {&H26, 8}
            Case GetType(Single), GetType(Double), GetType(Decimal) : Return {&H6D, 8}
            Case GetType(DateTime) : Return {&H6F, 8}
        End Select
        Return Nothing
    End Function

    Private Shared Sub WriteValue(ByVal w As BinaryWriter, ByVal type As Type, ByVal value As Object)
        If value Is Nothing Then
            ' A zero length for the fixed types, USHORT 0xFFFF for NVARCHAR.
            If TypeInfo(type) IsNot Nothing Then w.Write(CByte(0)) Else w.Write(UShort.MaxValue)
            Return
        End If
        Select Case type
            Case GetType(Boolean)
                w.Write(CByte(1))
                w.Write(CBool(value))
            Case GetType(Short), GetType(Integer)
                w.Write(CByte(4))
                w.Write(CInt(value))
            Case GetType(Long)
                w.Write(CByte(8))
                w.Write(CLng(value))
            Case GetType(Single), GetType(Double), GetType(Decimal)
                w.Write(CByte(8))
                w.Write(CDbl(value))
            Case GetType(DateTime)
                ' Days since 1900-01-01, then three-hundredths of a second since midnight.
                Dim stamp As DateTime = CDate(value)
                w.Write(CByte(8))
                w.Write((stamp.Date - New DateTime(1900, 1, 1)).Days)
                w.Write(CUInt(Math.Round((stamp - stamp.Date).TotalMilliseconds * 0.3)))
            Case Else
                Dim bytes As Byte() = Encoding.Unicode.GetBytes(value.ToString())
                w.Write(CUShort(bytes.Length))
                w.Write(bytes)
        End Select
    End Sub
End Class
