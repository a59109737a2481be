' Stand-in for System.IO.Ports.SerialPort, compiled in only where the OS is not Windows. Mono's own
' SerialPort never raises DataReceived and cannot open a pseudo-terminal, which is how the card
' writer stand-in is reached here. It talks to the tty through libc and raises DataReceived from a
' reader thread. Ports keep their Windows names: GetPortNames numbers this machine's /dev/ttyUSB*,
' /dev/ttyACM* and /dev/ttyS* devices, in that order, as COM1, COM2, ...; a PortName that is a
' path opens that device. Open starts with an empty input buffer.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Namespace Global.System.IO.Ports

    Public Delegate Sub SerialDataReceivedEventHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    Public Class SerialDataReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class SerialPort
        Inherits Component

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const POLLIN As Short = 1

        <DllImport("libc")> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        End Function
        <DllImport("libc")> Private Shared Function poll(ByVal fds As PollFd(), ByVal nfds As UInteger, ByVal timeout As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Function tcgetattr(ByVal fd As Integer, ByVal termios As Byte()) As Integer
        End Function
        <DllImport("libc")> Private Shared Function tcsetattr(ByVal fd As Integer, ByVal actions As Integer, ByVal termios As Byte()) As Integer
        End Function
        <DllImport("libc")> Private Shared Function tcflush(ByVal fd As Integer, ByVal queue As Integer) As Integer
        End Function
        <DllImport("libc")> Private Shared Sub cfmakeraw(ByVal termios As Byte())
        End Sub
        <DllImport("libc")> Private Shared Function cfsetspeed(ByVal termios As Byte(), ByVal speed As UInteger) As Integer
        End Function

        Private Fd As Integer = -1
        Private ReadOnly Empfangen As New StringBuilder()

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property Parity As Parity = Parity.None
        Public Property StopBits As StopBits = StopBits.One
        Public Property DataBits As Integer = 8

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return Fd >= 0
            End Get
        End Property

        Friend Shared Function Geraete() As String()
            Dim Liste As New List(Of String)
            For Each Muster As String In {"ttyUSB*", "ttyACM*", "ttyS*"}
                Liste.AddRange(Directory.GetFiles("/dev", Muster).OrderBy(Function(d) d.Length).ThenBy(Function(d) d, StringComparer.Ordinal))
            Next
            Return Liste.ToArray()
        End Function

        Public Shared Function GetPortNames() As String()
            Return Enumerable.Range(1, Geraete().Length).Select(Function(i) "COM" & i).ToArray()
        End Function

        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("The port is already open.")
            Dim Liste As String() = Geraete()
            Dim Nr As Integer
            Dim Geraet As String = PortName
            If PortName.StartsWith("COM") AndAlso Integer.TryParse(PortName.Substring(3), Nr) AndAlso Nr >= 1 AndAlso Nr <= Liste.Length Then
                Geraet = Liste(Nr - 1)
            ElseIf Not PortName.StartsWith("/") Then
                Throw New IOException("The port '" & PortName & "' does not exist.")
            End If
            Dim Neu As Integer = open(Geraet, O_RDWR Or O_NOCTTY)
            If Neu < 0 Then Throw New UnauthorizedAccessException("Access to the port '" & PortName & "' is denied.")
            Dim Termios(255) As Byte
            If tcgetattr(Neu, Termios) = 0 Then
                cfmakeraw(Termios)
                ' Only a BaudRate of 115200 sets a line speed here; any other value keeps the
                ' speed the tty already had. Parity, StopBits and DataBits are never applied,
                ' whereas the .NET SerialPort configures all of them on Open.
                If BaudRate = 115200 Then cfsetspeed(Termios, &O10002UI)
                tcsetattr(Neu, 0, Termios)
            End If
            tcflush(Neu, 0)
            Fd = Neu
            Dim Leser As New Thread(Sub() Lesen(Neu))
            Leser.IsBackground = True
            Leser.Start()
        End Sub

        ' The reader owns its descriptor and closes it once Close has let go of it, so Close never
        ' waits for the reader, which may be waiting for the form's thread.
        Private Sub Lesen(ByVal MeinFd As Integer)
            Dim Puffer(4095) As Byte
            Dim p(0) As PollFd
            p(0).fd = MeinFd
            p(0).events = POLLIN
            Do While Fd = MeinFd
                If poll(p, 1, 100) <= 0 OrElse Fd <> MeinFd Then Continue Do
                Dim n As Integer = read(MeinFd, Puffer, New IntPtr(Puffer.Length)).ToInt32()
                If n <= 0 Then
                    Thread.Sleep(100)
                    Continue Do
                End If
                SyncLock Empfangen
                    Empfangen.Append(Encoding.ASCII.GetString(Puffer, 0, n))
                End SyncLock
                RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs())
            Loop
            close(MeinFd)
        End Sub

        ''' <summary>
        ''' This returns buffered text even after Close, where the .NET SerialPort throws
        ''' InvalidOperationException on a closed port.
        ''' </summary>
        Public Function ReadExisting() As String
            SyncLock Empfangen
                Dim Text As String = Empfangen.ToString()
                Empfangen.Clear()
                Return Text
            End SyncLock
        End Function

        Public Sub Write(ByVal text As String)
            Dim MeinFd As Integer = Fd
            If MeinFd < 0 Then Throw New InvalidOperationException("The port is closed.")
            Dim Daten As Byte() = Encoding.ASCII.GetBytes(text)
            Dim Gesendet As Integer = 0
            Do While Gesendet < Daten.Length
                Dim Rest As Byte() = Daten.Skip(Gesendet).ToArray()
                Dim n As Integer = write(MeinFd, Rest, New IntPtr(Rest.Length)).ToInt32()
                If n < 0 Then Throw New IOException("Writing to the port '" & PortName & "' failed.")
                Gesendet += n
            Loop
        End Sub

        Public Sub Close()
            ' Unlike the .NET SerialPort, Close only marks the port closed: the descriptor stays
            ' open until the reader thread leaves its loop.
            Fd = -1
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
