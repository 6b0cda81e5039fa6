#Region "namespaces"

Imports System
Imports System.IO.Pipes
Imports System.Text
Imports System.Windows.Forms

#End Region

''' <summary>
''' Listens on the named pipe pipeName: one instance, inbound only, message mode.
''' </summary>
Public Class PipeServer

    Public Shared owner As PN_MySQL_Backup
    Public Shared pipeName As String

    Private Shared pipeServer As NamedPipeServerStream
    Private Shared ReadOnly BufferSize As Integer = 256

    Private Shared Sub SetTimer(text As String)
    End Sub

    ''' <summary>
    ''' Blocks forever serving one client after another, so it must run on its own thread. Any
    ''' exception ends listening for good.
    ''' </summary>
    Public Shared Sub createPipeServer()
        Dim len As Integer
        ' get byte decoder to convert bytes to message string 
        Dim decoder = Encoding.Default.GetDecoder()
        ' VB array bounds are upper indexes, so these hold BufferSize + 1 elements; reads use only
        ' BufferSize.
        Dim bytes = New Byte(BufferSize) {}
        Dim chars = New Char(BufferSize) {}
        Dim counter As Integer = 0
        Dim msg As New StringBuilder
        Try
            ' setup pipe server
            pipeServer = New NamedPipeServerStream(pipeName, PipeDirection.In, 1, PipeTransmissionMode.Message, PipeOptions.Asynchronous)
            ' loop listens for messages from clients 
            While True
                ' wait for client to connect 
                pipeServer.WaitForConnection()
                Do
                    ' clean message 
                    msg.Length = 0
                    ' read message  (which may take multiple reads) 
                    Do
                        ' A return of 0 means the client disconnected. This ends both loops, and
                        ' Disconnect then frees the single instance for the next client.
                        counter = pipeServer.Read(bytes, 0, BufferSize)
                        ' test for message 
                        If counter > 0 Then
                            ' get message length - may not be fully accurate 
                            len = decoder.GetCharCount(bytes, 0, counter)
                            ' convert bytes to message 
                            decoder.GetChars(bytes, 0, counter, chars, 0, False)
                            ' assemble message fragments 
                            msg.Append(chars, 0, len)
                        End If
                        ' complete? 
                    Loop While Not (counter = 0 Or pipeServer.IsMessageComplete)
                    ' reset decoder for new read sequence 
                    decoder.Reset()
                    ' hand over the message 
                    If counter > 0 Then
                        ' Called only with a message that received bytes; an empty final read
                        ' hands over nothing.
                        SetTimer(msg.ToString())
                    End If
                    ' loop until client is no longer connected 
                Loop While counter > 0
                ' disconnect and reset 
                pipeServer.Disconnect()
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
