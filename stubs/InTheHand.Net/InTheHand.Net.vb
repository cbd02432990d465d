' Stand-in for the members of the 32feet.NET Bluetooth API that Maintenance.BluetoothC calls.
' There is no Bluetooth radio or printer here: BluetoothClient carries the bytes over loopback TCP
' to the label printer stand-in (127.0.0.1, port 6101), whatever the printer address says.
Imports System.Net
Imports System.Net.Sockets

Namespace Global.InTheHand.Net
    Public Class BluetoothAddress
        Private ReadOnly text As String

        Private Sub New(ByVal text As String)
            Me.text = text
        End Sub

        ''' <summary>Takes the 12 hex digits of a device address, with or without ":" between pairs.</summary>
        Public Shared Function Parse(ByVal bluetoothString As String) As BluetoothAddress
            Dim digits As String = Replace(Replace(bluetoothString & "", ":", ""), "-", "")
            If Len(digits) <> 12 Then Throw New FormatException("Bluetooth address is not valid: " & bluetoothString)
            Long.Parse(digits, Globalization.NumberStyles.HexNumber)
            Return New BluetoothAddress(UCase(digits))
        End Function

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

    Public Class BluetoothEndPoint
        Public ReadOnly Address As BluetoothAddress
        Public ReadOnly Service As Guid
        Public ReadOnly Port As Integer

        Public Sub New(ByVal address As BluetoothAddress, ByVal service As Guid, ByVal port As Integer)
            Me.Address = address
            Me.Service = service
            Me.Port = port
        End Sub
    End Class
End Namespace

Namespace Global.InTheHand.Net.Bluetooth
    Public Enum RadioMode
        PowerOff
        Connectable
        Discoverable
    End Enum

    Public Class BluetoothRadio
        Private Shared ReadOnly primary As New BluetoothRadio

        ''' <summary>
        ''' Setting Mode only stores the value here, while the real 32feet.NET class switches the
        ''' radio itself into that mode.
        ''' </summary>
        Public Property Mode As RadioMode = RadioMode.Connectable

        Public Shared ReadOnly Property PrimaryRadio As BluetoothRadio
            Get
                ' A radio is always returned here, where the real PrimaryRadio gives Nothing on a
                ' machine without one.
                Return primary
            End Get
        End Property
    End Class

    Public NotInheritable Class BluetoothService
        Public Shared ReadOnly SerialPort As New Guid("00001101-0000-1000-8000-00805F9B34FB")
    End Class
End Namespace

Namespace Global.InTheHand.Net.Sockets
    Public Class BluetoothClient
        Implements IDisposable

        Private ReadOnly link As New TcpClient

        Public Sub Connect(ByVal remoteEP As BluetoothEndPoint)
            link.Connect(IPAddress.Loopback, 6101)
        End Sub

        Public Function GetStream() As NetworkStream
            Return link.GetStream()
        End Function

        Public Sub Close()
            link.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            link.Close()
        End Sub
    End Class
End Namespace
