' Stand-in for Microsoft SQL Server, for running and testing the tool on this machine. It speaks just
' enough TDS (PRELOGIN, LOGIN7, SQL batch; no TLS, RPC or authentication) for Mono's SqlClient and
' hands each statement of a batch, one a line, to SQLite on the database file named on its command line.
' Usage: dotnet run --project stubs/SqlServer -- <port> <database file>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Microsoft.Data.Sqlite

Module SqlServer

    ' Collation of every column: LCID 0x0409, SQL_Latin1_General_CP1_CI_AS.
    ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Dim DbFile As String

    Sub Main(args As String())
        DbFile = args(1)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Sub Serve(client As TcpClient)
        Try
            Using stream = client.GetStream(), db As New SqliteConnection("Data Source=" & DbFile)
                db.Open()
                db.CreateFunction("LEN", Function(s As String) Len(RTrim(s)))
                Dim h(7) As Byte
                Do
                    ' A message is one or more packets, the last with status bit 1 (EOM).
                    Dim msg As New MemoryStream()
                    Do
                        stream.ReadExactly(h)
                        Dim data(h(2) * 256 + h(3) - 9) As Byte
                        stream.ReadExactly(data)
                        msg.Write(data)
                    Loop Until (h(1) And 1) = 1
                    Dim w As New BinaryWriter(New MemoryStream())
                    Select Case h(0)
                        Case &H12 ' PRELOGIN: VERSION 10.0, ENCRYPTION = ENCRYPT_NOT_SUP
                            w.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 10, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7: any user is taken; LOGINACK with TDS 7.4, then the collation
                            Token(w, &HAD, Sub()
                                               w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
                                               Text(w, "SqlServer", False) : w.Write(New Byte() {10, 0, 0, 0})
                                           End Sub)
                            Token(w, &HE3, Sub()
                                               w.Write(CByte(7)) : w.Write(CByte(5)) : w.Write(Collation) : w.Write(CByte(0))
                                           End Sub)
                            Done(w, 0, 0)
                        Case &H1 ' SQL batch: ALL_HEADERS, then the text in UTF-16
                            Dim b = msg.ToArray(), n = BitConverter.ToInt32(b, 0)
                            RunBatch(db, Encoding.Unicode.GetString(b, n, b.Length - n), w)
                    End Select
                    Send(stream, CType(w.BaseStream, MemoryStream).ToArray())
                Loop
            End Using
        Catch ex As IOException ' the client has gone
        End Try
    End Sub

    Sub RunBatch(db As SqliteConnection, sql As String, w As BinaryWriter)
        Dim lines = sql.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries Or StringSplitOptions.TrimEntries)
        For i = 0 To lines.Length - 1
            Dim start = w.BaseStream.Position
            Try
                Using cmd As New SqliteCommand(lines(i), db), r = cmd.ExecuteReader()
                    Dim rows As Long = r.RecordsAffected
                    If r.FieldCount > 0 Then
                        rows = 0
                        w.Write(CByte(&H81)) : w.Write(CUShort(r.FieldCount))
                        For c = 0 To r.FieldCount - 1 ' nullable NVARCHAR(4000)
                            w.Write(0UI) : w.Write(1US) : w.Write(CByte(&HE7)) : w.Write(8000US) : w.Write(Collation)
                            Text(w, r.GetName(c), False)
                        Next
                        Do While r.Read()
                            w.Write(CByte(&HD1))
                            For c = 0 To r.FieldCount - 1
                                If r.IsDBNull(c) Then
                                    w.Write(&HFFFFUS)
                                Else
                                    Dim v = Encoding.Unicode.GetBytes(r.GetValue(c).ToString())
                                    w.Write(CUShort(v.Length)) : w.Write(v)
                                End If
                            Next
                            rows += 1
                        Loop
                    End If
                    Done(w, If(i < lines.Length - 1, &H11US, &H10US), Math.Max(rows, 0))
                End Using
            Catch ex As SqliteException ' ERROR of class 16 with SQLite's message, and the batch ends
                w.BaseStream.SetLength(start)
                Token(w, &HAA, Sub()
                                   w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
                                   Text(w, ex.Message, True) : Text(w, "SqlServer", False) : Text(w, "", False) : w.Write(1)
                               End Sub)
                Done(w, 2, 0)
                Exit For
            End Try
        Next
        If lines.Length = 0 Then Done(w, 0, 0)
    End Sub

    ' A token whose body follows a 2-byte length.
    Sub Token(w As BinaryWriter, type As Byte, body As Action)
        w.Write(type) : w.Write(0US)
        Dim start = w.BaseStream.Position
        body()
        Dim size = w.BaseStream.Position - start
        w.Seek(CInt(start - 2), SeekOrigin.Begin) : w.Write(CUShort(size)) : w.Seek(0, SeekOrigin.End)
    End Sub

    ' DONE: status (1 more, 2 error, &H10 count valid), current command, row count.
    Sub Done(w As BinaryWriter, status As UShort, rows As Long)
        w.Write(CByte(&HFD)) : w.Write(status) : w.Write(0US) : w.Write(rows)
    End Sub

    ' UTF-16 text after its length in characters, in one byte or two.
    Sub Text(w As BinaryWriter, s As String, wide As Boolean)
        If wide Then w.Write(CUShort(s.Length)) Else w.Write(CByte(s.Length))
        w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ' A reply (type 4) in packets of at most 4096 bytes.
    Sub Send(stream As Stream, data As Byte())
        Dim pos = 0, id = 1
        Do
            Dim n = Math.Min(4088, data.Length - pos)
            Dim last = pos + n = data.Length
            stream.Write(New Byte() {4, If(last, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, id And 255, 0}, 0, 8)
            stream.Write(data, pos, n)
            pos += n : id += 1
        Loop Until pos = data.Length
    End Sub

End Module
