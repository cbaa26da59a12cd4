' Stand-in for the eight-relay USB board, which this machine lacks: not the real device, a plain
' program that answers its commands. Its cable is a pseudo-terminal whose slave side is linked to
' the port name that it is given (a /dev/ttyUSB name, so that the program lists it); ptyioctl.c,
' loaded into the program, lets Mono's SerialPort open it.
' Start it before the program, as root: mono RelayBoard.exe [port] [version] [supply in tenths of a volt]
Imports System.Runtime.InteropServices

Public Class RelayBoard
    Implements IDisposable

    ' Bit n-1 holds relay n, as the board reports it.
    Public Relays As Byte
    ' Milliseconds that the board waits before each answer.
    Public Delay As Integer
    Private ReadOnly PortName As String
    Private ReadOnly Version As Byte
    Private ReadOnly Supply As Byte
    Private ReadOnly Master As Integer
    Private ReadOnly Slave As Integer

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function grantpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlockpt(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function ptsname(ByVal fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function open(ByVal path As String, ByVal flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function read(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function write(ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function symlink(ByVal target As String, ByVal linkpath As String) As Integer
    End Function
    <DllImport("libc")> Private Shared Function readlink(ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function unlink(ByVal path As String) As Integer
    End Function

    Public Sub New(ByVal portName As String, ByVal version As Byte, ByVal supply As Byte)
        Me.PortName = portName
        Me.Version = version
        Me.Supply = supply
        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        If Master < 0 OrElse grantpt(Master) <> 0 OrElse unlockpt(Master) <> 0 Then Throw New ComponentModel.Win32Exception()
        Dim slaveName As String = Marshal.PtrToStringAnsi(ptsname(Master))
        ' Holding the slave side open keeps the cable up while the program closes and reopens the port.
        Slave = open(slaveName, O_RDWR Or O_NOCTTY)
        ' A link left by an earlier run is replaced; any other file of that name is kept.
        If readlink(portName, New Byte(0) {}, New IntPtr(1)).ToInt64() >= 0 Then unlink(portName)
        If Slave < 0 OrElse symlink(slaveName, portName) <> 0 Then Throw New ComponentModel.Win32Exception()
    End Sub

    ' Answers one command byte at a time until the cable is gone.
    Public Sub Run()
        Dim command(0) As Byte
        While read(Master, command, New IntPtr(1)).ToInt64() = 1
            Select Case command(0)
                Case &H5A
                    Answer(&HF, Version)
                Case &H5D
                    Answer(Supply)
                Case &H5B
                    Answer(Relays)
                Case &H64
                    Relays = &HFF
                Case &H6E
                    Relays = 0
                Case &H65 To &H6C
                    Relays = Relays Or CByte(1 << (command(0) - &H65))
                Case &H6F To &H76
                    Relays = Relays And Not CByte(1 << (command(0) - &H6F))
            End Select
            If command(0) >= &H64 AndAlso command(0) <= &H76 Then
                Console.WriteLine("Relays 8 to 1: " & Convert.ToString(Relays, 2).PadLeft(8, "0"c))
            End If
        End While
        close(Master)
    End Sub

    Private Sub Answer(ByVal ParamArray bytes As Byte())
        Threading.Thread.Sleep(Delay)
        write(Master, bytes, New IntPtr(bytes.Length))
    End Sub

    ' Takes the cable away: the link goes, and Run ends once the program has closed the port too.
    Public Sub Dispose() Implements IDisposable.Dispose
        unlink(PortName)
        close(Slave)
    End Sub

    Public Shared Sub Main(ByVal args As String())
        Dim board As New RelayBoard(If(args.Length > 0, args(0), "/dev/ttyUSB0"),
                                    If(args.Length > 1, CByte(args(1)), CByte(1)),
                                    If(args.Length > 2, CByte(args(2)), CByte(120)))
        Console.WriteLine("Relay board stand-in on " & board.PortName & ", version " & board.Version & ", supply " & board.Supply / 10 & " V")
        board.Run()
    End Sub
End Class
