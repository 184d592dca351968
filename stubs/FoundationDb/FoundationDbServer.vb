' Stand-in for SQL Server, the foundation's database server, which cannot run here. It listens on
' 127.0.0.1 and speaks the part of TDS that System.Data.SqlClient uses to log in and call the two
' stored procedures of QueriesTableAdapter: dbo.FND_CoreDetails_InsertFromWeb stores an
' application and returns its new ApplicationID, dbo.FND_AppAttachment_Insert stores an
' attachment. Rows are kept in memory for the life of the process and printed as they are stored.
Public Class FoundationDbServer

    ''' <summary>
    ''' Any other message, such as a SQL batch, is answered with an empty DONE and never run,
    ''' whereas SQL Server would execute it.
    ''' </summary>
    Private Const InsertFromWeb As String = "dbo.FND_CoreDetails_InsertFromWeb"
    Private Const AttachmentInsert As String = "dbo.FND_AppAttachment_Insert"

    ' Latin1_General, case-insensitive, accent-sensitive; sort order 52 is code page 1252.
    Private Shared ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    ''' <summary>Stored rows, each a parameter name (with its @) to value; NULL is Nothing.</summary>
    Public ReadOnly Applications As New List(Of Dictionary(Of String, Object))
    Public ReadOnly Attachments As New List(Of Dictionary(Of String, Object))

    Private ReadOnly listener As TcpListener

    Public Sub New(ByVal port As Integer)
        listener = New TcpListener(IPAddress.Loopback, port)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim acceptThread As New Thread(AddressOf AcceptLoop)
        acceptThread.IsBackground = True
        acceptThread.Start()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim session As New Thread(Sub() Serve(client))
            session.IsBackground = True
            session.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim packetSize As Integer = 4096
            Do
                Dim type As Byte
                Dim message() As Byte = ReadMessage(stream, type)
                If message Is Nothing Then Return
                Select Case type
                    Case &H12
                        Send(stream, PreLoginAnswer(), packetSize)
                    Case &H10
                        packetSize = BitConverter.ToInt32(message, 8)
                        Send(stream, LoginAnswer(message, packetSize), packetSize)
                    Case &H3
                        Send(stream, RunProcedure(New TdsReader(message)), packetSize)
                    Case Else
                        Send(stream, Done(&HFD, 0, 0, 0), packetSize)
                End Select
            Loop
        End Using
    End Sub

    ' A message is one or more packets; the last one has bit 0 of its status set.
    Private Shared Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim data As New MemoryStream()
        Do
            Dim header() As Byte = ReadExactly(stream, 8)
            If header Is Nothing Then Return Nothing
            type = header(0)
            Dim body() As Byte = ReadExactly(stream, header(2) * 256 + header(3) - 8)
            If body Is Nothing Then Return Nothing
            data.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return data.ToArray()
        Loop
    End Function

    Private Shared Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(buffer, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return buffer
    End Function

    ' Answers go back as tabular result packets (type 4), split at the negotiated packet size.
    Private Shared Sub Send(ByVal stream As Stream, ByVal payload() As Byte, ByVal packetSize As Integer)
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim length As Integer = Math.Min(packetSize - 8, payload.Length - offset)
            Dim last As Boolean = offset + length = payload.Length
            Dim header() As Byte = {4, If(last, CByte(1), CByte(0)), CByte((length + 8) >> 8), CByte((length + 8) And &HFF), 0, 0, packetId, 0}
            stream.Write(header, 0, 8)
            stream.Write(payload, offset, length)
            offset += length
            packetId = CByte((packetId + 1) And &HFF)
            If last Then Return
        Loop
    End Sub

    ' Options VERSION, ENCRYPTION (2: not supported, so no TLS), INSTOPT and MARS, then their data.
    Private Shared Function PreLoginAnswer() As Byte()
        Return {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                16, 0, 0, 0, 0, 0, 2, 0, 0}
    End Function

    ' Any login is accepted: the database it names, the packet size and the collation are
    ' confirmed, then LOGINACK for TDS 7.4.
    Private Shared Function LoginAnswer(ByVal login() As Byte, ByVal packetSize As Integer) As Byte()
        Dim databaseOffset As Integer = BitConverter.ToUInt16(login, 68)
        Dim database As String = Encoding.Unicode.GetString(login, databaseOffset, 2 * BitConverter.ToUInt16(login, 70))
        Dim tokens As New TdsWriter()
        tokens.EnvChange(1, BVarChar(If(database = "", "master", database)), BVarChar("master"))
        tokens.EnvChange(7, BVarByte(Collation), BVarByte({}))
        tokens.EnvChange(4, BVarChar(packetSize.ToString()), BVarChar("4096"))
        Dim ack As New TdsWriter()
        ack.Write(CByte(1))
        ack.Write(New Byte() {&H74, 0, 0, &H4})
        ack.Write(BVarChar("FoundationDb"))
        ack.Write(New Byte() {16, 0, 0, 0})
        tokens.LengthToken(&HAD, ack)
        tokens.Write(Done(&HFD, 0, 0, 0))
        Return tokens.ToArray()
    End Function

    Private Function RunProcedure(ByVal request As TdsReader) As Byte()
        ' The ALL_HEADERS block, which carries the transaction descriptor, is skipped, so calls
        ' are never joined to a transaction as they would be on SQL Server.
        request.Skip(request.ReadInt32() - 4)
        Dim procedure As String = request.ReadUnicode(request.ReadUInt16())
        request.Skip(2)
        Dim row As New Dictionary(Of String, Object)
        While request.Remaining > 0
            Dim name As String = request.ReadUnicode(request.ReadByte())
            ' The parameter's status flags are ignored, so an output parameter is never sent back,
            ' while SQL Server returns its value after the call.
            request.Skip(1)
            row(name) = request.ReadValue()
        End While

        Dim tokens As New TdsWriter()
        Dim applicationID As Object
        SyncLock Me
            If procedure = InsertFromWeb Then
                ' New IDs are the list position plus one, so numbering starts again at 1 each time
                ' the process starts.
                applicationID = Applications.Count + 1
                Applications.Add(row)
            ElseIf procedure = AttachmentInsert Then
                applicationID = row("@ApplicationID")
                Attachments.Add(row)
            Else
                tokens.Error(2812, "Could not find stored procedure '" & procedure & "'.", procedure)
                tokens.Write(Done(&HFE, 2, &HE0, 0))
                Return tokens.ToArray()
            End If
            Print(procedure, applicationID, row)
        End SyncLock

        ' Each stored call reports one affected row, whatever the procedure body would have
        ' counted on SQL Server.
        tokens.Write(Done(&HFF, &H10, &HC3, 1))
        If procedure = InsertFromWeb Then
            tokens.Write(New Byte() {&H81, 1, 0, 0, 0, 0, 0, 1, 0, &H26, 4})
            tokens.Write(BVarChar("ApplicationID"))
            tokens.Write(New Byte() {&HD1, 4})
            tokens.Write(CInt(applicationID))
            tokens.Write(Done(&HFF, &H10, &HC1, 1))
        End If
        ' The return status is always 0 here, where SQL Server passes on whatever the procedure
        ' returns.
        tokens.Write(CByte(&H79))
        tokens.Write(0)
        tokens.Write(Done(&HFE, 0, &HE0, 0))
        Return tokens.ToArray()
    End Function

    Private Shared Sub Print(ByVal procedure As String, ByVal applicationID As Object, ByVal row As Dictionary(Of String, Object))
        Dim line As New StringBuilder(procedure & " ApplicationID=" & Shown(applicationID))
        For Each pair As KeyValuePair(Of String, Object) In row
            line.Append(" " & pair.Key & "=" & Shown(pair.Value))
        Next
        Console.WriteLine(line.ToString())
    End Sub

    Private Shared Function Shown(ByVal value As Object) As String
        If value Is Nothing Then Return "NULL"
        If TypeOf value Is Byte() Then Return CType(value, Byte()).Length & " bytes"
        Return value.ToString()
    End Function

    ' DONE (&HFD), DONEPROC (&HFE) and DONEINPROC (&HFF): status, current command, row count.
    Private Shared Function Done(ByVal token As Byte, ByVal status As UShort, ByVal command As UShort, ByVal rowCount As Long) As Byte()
        Dim w As New TdsWriter()
        w.Write(token)
        w.Write(status)
        w.Write(command)
        w.Write(rowCount)
        Return w.ToArray()
    End Function

    Private Shared Function BVarChar(ByVal text As String) As Byte()
        Return BVarByte(Encoding.Unicode.GetBytes(text), text.Length)
    End Function

    Private Shared Function BVarByte(ByVal data() As Byte, Optional ByVal length As Integer = -1) As Byte()
        Dim result(data.Length) As Byte
        result(0) = CByte(If(length < 0, data.Length, length))
        data.CopyTo(result, 1)
        Return result
    End Function

    Private Class TdsWriter
        Inherits BinaryWriter

        Public Sub New()
            MyBase.New(New MemoryStream(), Encoding.Unicode)
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return CInt(BaseStream.Length)
            End Get
        End Property

        Public Function ToArray() As Byte()
            Return CType(BaseStream, MemoryStream).ToArray()
        End Function

        Public Sub EnvChange(ByVal type As Byte, ByVal newValue() As Byte, ByVal oldValue() As Byte)
            Dim body As New TdsWriter()
            body.Write(type)
            body.Write(newValue)
            body.Write(oldValue)
            LengthToken(&HE3, body)
        End Sub

        Public Sub [Error](ByVal number As Integer, ByVal message As String, ByVal procedure As String)
            Dim body As New TdsWriter()
            body.Write(number)
            body.Write(New Byte() {1, 16})
            body.Write(CUShort(message.Length))
            body.Write(Encoding.Unicode.GetBytes(message))
            body.Write(BVarChar("FoundationDb"))
            body.Write(BVarChar(procedure))
            body.Write(1)
            LengthToken(&HAA, body)
        End Sub

        ' A token whose body is preceded by its length in bytes.
        Public Sub LengthToken(ByVal token As Byte, ByVal body As TdsWriter)
            Write(token)
            Write(CUShort(body.Length))
            Write(body.ToArray())
        End Sub
    End Class

    Private Class TdsReader
        Inherits BinaryReader

        Public Sub New(ByVal data() As Byte)
            MyBase.New(New MemoryStream(data))
        End Sub

        Public ReadOnly Property Remaining As Long
            Get
                Return BaseStream.Length - BaseStream.Position
            End Get
        End Property

        Public Sub Skip(ByVal count As Integer)
            BaseStream.Seek(count, SeekOrigin.Current)
        End Sub

        Public Function ReadUnicode(ByVal characters As Integer) As String
            Return Encoding.Unicode.GetString(ReadBytes(2 * characters))
        End Function

        ' One RPC parameter's TYPE_INFO and value, as SqlClient sends the adapter's Int, DateTime,
        ' Money, Bit, VarChar, Text and Image parameters; Nothing for NULL.
        Public Function ReadValue() As Object
            Dim type As Byte = ReadByte()
            Select Case type
                Case &H26, &H68, &H6E, &H6F
                    Skip(1)
                    If ReadByte() = 0 Then Return Nothing
                    Select Case type
                        Case &H26
                            Return ReadInt32()
                        Case &H68
                            Return ReadByte() <> 0
                        Case &H6E
                            Dim high As Long = ReadInt32()
                            Return ((high << 32) Or ReadUInt32()) / 10000D
                        Case Else
                            Return New Date(1900, 1, 1).AddDays(ReadInt32()).AddMilliseconds(ReadUInt32() * 10.0 / 3)
                    End Select
                Case &HA7
                    ' The maximum length (2 bytes) and the collation (5).
                    Skip(7)
                    Dim length As Integer = ReadUInt16()
                    If length = &HFFFF Then Return Nothing
                    Return Ansi.GetString(ReadBytes(length))
                Case &H23, &H22
                    Skip(4)
                    If type = &H23 Then Skip(5)
                    Dim length As Integer = ReadInt32()
                    If length = -1 Then Return Nothing
                    If type = &H22 Then Return ReadBytes(length)
                    Return Ansi.GetString(ReadBytes(length))
                Case Else
                    ' Other parameter types are not read at all, unlike SQL Server, which accepts
                    ' every TDS data type, and the exception leaves Serve.
                    Throw New NotSupportedException("TDS type " & type)
            End Select
        End Function
    End Class

End Class
