' Stand-in for OpenNETCF.IO.Serial: only the members PocketTerminal calls. Mono's SerialPort cannot
' open a pseudo-terminal, so Port opens the device file of that name (COM1 opens <folder>/COM1, which
' stubs/device.sh makes; the folder is $POCKETTERMINAL_PORTS, by default /tmp/PocketTerminal) and
' reads it on its own thread. Line settings have no meaning for a pseudo-terminal: they are kept and
' nothing is sent.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace OpenNETCF.IO.Serial

    Public Enum Handshake
        None
        XonXoff
        CtsRts
        DsrDtr
    End Enum

    Public Class PortSettings
        Public BaudRate As Integer
        ''' <summary>0-2 = 1/1.5/2 stop bits.</summary>
        Public StopBits As Integer
        ''' <summary>0-4 = none/odd/even/mark/space.</summary>
        Public Parity As Integer
    End Class

    Public Class Port
        Public Event DataReceived()
        Public ReadOnly Settings As New PortSettings
        Public RTSEnable As Boolean
        Public DTREnable As Boolean

        Private ReadOnly PortName As String
        Private Stream As FileStream
        Private ReadOnly Received As New List(Of Byte)

        <StructLayout(LayoutKind.Sequential)> Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure
        Private Const POLLIN As Short = 1

        <DllImport("libc")> Private Shared Function poll(ByRef fds As PollFd, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
        End Function

        Public Sub New(ByVal PortName As String)
            Me.PortName = PortName
        End Sub

        ''' <summary>
        ''' Throws when the device file cannot be opened.
        ''' </summary>
        Public Function Open() As Boolean
            If IsOpen Then Return True
            Dim folder As String = If(Environment.GetEnvironmentVariable("POCKETTERMINAL_PORTS"), "/tmp/PocketTerminal")
            Stream = New FileStream(Path.Combine(folder, PortName), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim reader As New Thread(AddressOf ReadLoop)
            reader.IsBackground = True
            reader.Start(Stream)
            Return True
        End Function

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return Stream IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Waits for bytes in short polls, so that it ends soon after its stream is closed.
        ''' </summary>
        Private Sub ReadLoop(ByVal state As Object)
            Dim device As FileStream = state
            Dim chunk(4095) As Byte
            Dim fd As New PollFd
            fd.fd = device.SafeFileHandle.DangerousGetHandle().ToInt32()
            fd.events = POLLIN
            Try
                While device Is Stream
                    If poll(fd, 1, 100) > 0 AndAlso device Is Stream Then
                        Dim count As Integer = device.Read(chunk, 0, chunk.Length)
                        If count <= 0 Then Exit While
                        SyncLock Received
                            For i As Integer = 0 To count - 1
                                Received.Add(chunk(i))
                            Next
                        End SyncLock
                        RaiseEvent DataReceived()
                    End If
                End While
            Catch ex As IOException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public ReadOnly Property InBufferCount() As Integer
            Get
                SyncLock Received
                    Return Received.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' The bytes received and not yet read; reading empties the buffer.
        ''' </summary>
        Public ReadOnly Property Input() As Byte()
            Get
                SyncLock Received
                    Input = Received.ToArray()
                    Received.Clear()
                End SyncLock
            End Get
        End Property

        Public WriteOnly Property Output() As Byte()
            Set(ByVal value As Byte())
                Stream.Write(value, 0, value.Length)
                Stream.Flush()
            End Set
        End Property

        ''' <summary>
        ''' Output writes at once, so nothing waits to be sent.
        ''' </summary>
        Public ReadOnly Property OutBufferCount() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Sub Close()
            If Stream Is Nothing Then Exit Sub
            Dim device As FileStream = Stream
            Stream = Nothing
            device.Close()
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class
End Namespace
