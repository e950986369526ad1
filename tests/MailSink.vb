Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Test helper: a local SMTP server on a free loopback port that keeps every message it receives
''' (the raw text after DATA). The program's SMTP mail route is pointed at it.
''' </summary>
Public Class MailSink
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Port 0 lets the operating system pick a free loopback port; Server reads back the port that
    ''' was actually bound, so several sinks can run at once without clashing.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        ' The listener is started before the thread and before the constructor returns, so Server
        ' already reports a bound port and a client can connect at once.
        listener.Start()
        ' Serve blocks in AcceptTcpClient forever, so the thread is marked background and cannot
        ' keep the test process alive.
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Serve()
        ' Connections are served one at a time. Dispose stops the listener, which makes the
        ' blocked accept throw; the filter swallows only those shutdown exceptions and the thread
        ' ends.
        Try
            While True
                Using client As TcpClient = listener.AcceptTcpClient, stream As NetworkStream = client.GetStream
                    Dim reader As New IO.StreamReader(stream)
                    Dim writer As New IO.StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                    writer.WriteLine("220 sink ready")
                    Dim line As String = reader.ReadLine
                    While line IsNot Nothing
                        ' Commands are upper-cased so they match whatever case the client uses;
                        ' only the start of the line is compared, so arguments after the verb are
                        ' ignored.
                        Dim command As String = line.ToUpperInvariant
                        If command.StartsWith("DATA") Then
                            writer.WriteLine("354 go on")
                            Dim text As New Text.StringBuilder
                            line = reader.ReadLine
                            ' Body lines are gathered up to a line that is exactly "." or the end
                            ' of the stream, and that dot line is not stored.
                            While line IsNot Nothing AndAlso line <> "."
                                text.AppendLine(line)
                                line = reader.ReadLine
                            End While
                            ' The list is filled on the serving thread and read by the tests, so
                            ' additions happen under a lock on the list itself.
                            SyncLock Messages
                                Messages.Add(text.ToString)
                            End SyncLock
                            writer.WriteLine("250 kept")
                        ElseIf command.StartsWith("QUIT") Then
                            writer.WriteLine("221 bye")
                            ' This leaves only the command loop; the Using block then closes the
                            ' connection and the outer loop waits for the next client.
                            Exit While
                        ElseIf command.StartsWith("EHLO") Then
                            writer.WriteLine("250 sink")
                        Else
                            writer.WriteLine("250 ok")
                        End If
                        ' After a DATA section this reads the command that follows the message,
                        ' usually QUIT.
                        line = reader.ReadLine
                    End While
                End Using
            End While
        Catch ex As Exception When TypeOf ex Is SocketException Or TypeOf ex Is ObjectDisposedException Or TypeOf ex Is InvalidOperationException
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener breaks the pending accept in Serve and so ends its thread;
        ' Messages stays readable afterwards.
        listener.Stop()
    End Sub
End Class
