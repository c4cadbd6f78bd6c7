' Stand-in for System.IO.Ports.SerialPort, compiled into the SMS Reader. Mono's SerialPort can't serve it here: setting
' DiscardNull throws NotImplementedException, and Open fails on a pseudo-terminal (setting DTR/RTS there gives "Inappropriate
' ioctl for device"), which is what the phone stand-in is reached by. Only the members the SMS Reader calls: the port is
' the device file named by PortName, read by a background thread into a buffer; there are no modem lines to set.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Class SerialPort
        Inherits Component

        Public Property PortName As String = "COM1"
        Public Property ReadTimeout As Integer = -1
        Public Property ReadBufferSize As Integer = 4096
        Public Property DiscardNull As Boolean
        Public Property DtrEnable As Boolean
        Public Property RtsEnable As Boolean

        Private reader As FileStream
        Private writer As FileStream
        Private ReadOnly received As New List(Of Byte)
        Private bOpen As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return bOpen
            End Get
        End Property

        Public Sub Open()
            If bOpen Then Throw New InvalidOperationException("The port is already open.")
            reader = New FileStream(PortName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
            writer = New FileStream(PortName, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            SyncLock received
                received.Clear()
            End SyncLock
            bOpen = True
            Dim t As New Thread(AddressOf ReadPort)
            t.IsBackground = True
            t.Start(reader)
        End Sub

        Private Sub ReadPort(ByVal stream As Object)
            Dim buffer(255) As Byte
            Try
                Do
                    Dim n As Integer = CType(stream, FileStream).Read(buffer, 0, buffer.Length)
                    If n <= 0 Then Exit Do
                    SyncLock received
                        For i As Integer = 0 To n - 1
                            If Not (DiscardNull AndAlso buffer(i) = 0) Then received.Add(buffer(i))
                        Next
                        Monitor.PulseAll(received)
                    End SyncLock
                Loop
            Catch ex As Exception
                ' the port was closed
            End Try
        End Sub

        Public ReadOnly Property BytesToRead As Integer
            Get
                If Not bOpen Then Throw New InvalidOperationException("The port is closed.")
                SyncLock received
                    Return received.Count
                End SyncLock
            End Get
        End Property

        Public Sub Write(ByVal text As String)
            If Not bOpen Then Throw New InvalidOperationException("The port is closed.")
            Dim b As Byte() = Encoding.ASCII.GetBytes(text)
            writer.Write(b, 0, b.Length)
            writer.Flush()
        End Sub

        ''' <summary>The text up to the next line feed (which is taken away), or TimeoutException after ReadTimeout ms.</summary>
        Public Function ReadLine() As String
            If Not bOpen Then Throw New InvalidOperationException("The port is closed.")
            Dim until As Date = Date.Now.AddMilliseconds(If(ReadTimeout < 0, Integer.MaxValue, ReadTimeout))
            SyncLock received
                Do
                    Dim i As Integer = received.IndexOf(10)
                    If i >= 0 Then
                        Dim sLine As String = Encoding.ASCII.GetString(received.ToArray(), 0, i)
                        received.RemoveRange(0, i + 1)
                        Return sLine
                    End If
                    Dim wait As Double = (until - Date.Now).TotalMilliseconds
                    If wait <= 0 Then Throw New TimeoutException("The operation has timed out.")
                    Monitor.Wait(received, CInt(Math.Min(wait, 1000)))
                Loop
            End SyncLock
        End Function

        Public Sub Close()
            If Not bOpen Then Return
            bOpen = False
            writer.Dispose()
            reader.Dispose()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
