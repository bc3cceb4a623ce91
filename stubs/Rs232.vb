' Stand-in for the serial port class Rs232 that Main_Form talks to the station through: the
' original is outside code that can't be had here. It holds only the members Main_Form uses.
' Port n is the device file COM<n> in the working folder, for example the end of a pty pair that
' socat links there. It is used through libc's open/poll/read/write, since Mono's SerialPort
' can't open a pty. Baudrate, data bits, parity and stop bits are taken but not set on the device.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Public Class Rs232

    Public Enum DataParity
        Parity_None = 0
    End Enum

    Public Enum DataStopBit
        StopBit_1 = 1
    End Enum

    ''' <summary>Raised on the thread that called EnableEvents, with the text that arrived.</summary>
    Public Event RecieveEvent(ByVal source As Rs232, ByVal Recievestring As String)

    ''' <summary>How long Read waits for data, in ms.</summary>
    Public Timeout As Integer
    Public InputStream As Byte()
    Public InputStreamString As String

    Private fd As Integer = -1
    Private BufferSize As Integer
    Private Context As SynchronizationContext
    Private Reader As Thread
    Private Reading As Boolean

    <StructLayout(LayoutKind.Sequential)> Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private Const POLLIN As Short = 1

    Private Declare Function sys_open Lib "libc" Alias "open" (ByVal path As String, ByVal flags As Integer) As Integer
    Private Declare Function sys_close Lib "libc" Alias "close" (ByVal fd As Integer) As Integer
    Private Declare Function sys_poll Lib "libc" Alias "poll" (ByRef fds As PollFd, ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
    Private Declare Function sys_read Lib "libc" Alias "read" (ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
    Private Declare Function sys_write Lib "libc" Alias "write" (ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr

    Public Sub Open(ByVal Port As Integer, ByVal BaudRate As Integer, ByVal DataBit As Integer, ByVal Parity As DataParity, ByVal StopBit As DataStopBit, ByVal BufferSize As Integer)
        fd = sys_open("COM" & Port, O_RDWR Or O_NOCTTY)
        If fd < 0 Then Throw New IOException("COM" & Port & " cannot be opened")
        Me.BufferSize = BufferSize
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return fd >= 0
        End Get
    End Property

    Public Sub Close()
        DisableEvents()
        If IsOpen Then sys_close(fd)
        fd = -1
    End Sub

    Public Sub Write(ByVal Buffer As String)
        If Not IsOpen Then Throw New InvalidOperationException("The port is not open")
        Dim data As Byte() = Encoding.ASCII.GetBytes(Buffer)
        If sys_write(fd, data, New IntPtr(data.Length)).ToInt32 <> data.Length Then Throw New IOException("Writing failed")
    End Sub

    ''' <summary>Reads what arrives within Timeout, at most Bytes bytes, into InputStream and InputStreamString.</summary>
    Public Function Read(ByVal Bytes As Integer) As Integer
        If Not IsOpen Then Throw New InvalidOperationException("The port is not open")
        InputStream = ReadSome(Bytes, Timeout)
        If InputStream Is Nothing Then Throw New TimeoutException("No data within " & Timeout & " ms")
        InputStreamString = Encoding.ASCII.GetString(InputStream)
        Return InputStream.Length
    End Function

    Public Sub EnableEvents()
        If Reader IsNot Nothing Then Return
        Context = If(SynchronizationContext.Current, New SynchronizationContext)
        Reading = True
        Reader = New Thread(AddressOf ReadLoop)
        Reader.IsBackground = True
        Reader.Start()
    End Sub

    Public Sub DisableEvents()
        If Reader Is Nothing Then Return
        Reading = False
        Reader.Join()
        Reader = Nothing
    End Sub

    Private Sub ReadLoop()
        Do While Reading
            Dim data As Byte() = ReadSome(BufferSize, 50)
            If data IsNot Nothing Then
                Dim text As String = Encoding.ASCII.GetString(data)
                Context.Post(Sub(state) RaiseEvent RecieveEvent(Me, text), Nothing)
            End If
        Loop
    End Sub

    ' Waits up to waitMs for data and reads what is there, at most max bytes; Nothing if none came.
    Private Function ReadSome(ByVal max As Integer, ByVal waitMs As Integer) As Byte()
        Dim request As New PollFd With {.fd = fd, .events = POLLIN}
        If sys_poll(request, 1, waitMs) <= 0 Then Return Nothing
        Dim buffer(max - 1) As Byte
        Dim count As Integer = sys_read(fd, buffer, New IntPtr(max)).ToInt32
        If count <= 0 Then
            ' The other end has gone: wait as if nothing came, instead of polling again at once.
            Thread.Sleep(waitMs)
            Return Nothing
        End If
        ReDim Preserve buffer(count - 1)
        Return buffer
    End Function

End Class
