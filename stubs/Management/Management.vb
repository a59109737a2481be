' Stand-in for the System.Management (WMI) types that ElvaRen uses, compiled in only where the OS is
' not Windows; Mono's System.Management throws NotImplementedException. It answers a query on
' Win32_PnPEntity with this machine's serial ports as the serial port stand-in names them, captioned
' "USB Serial Port (COMn)" for USB devices (ttyUSB*, ttyACM*) and "Communications Port (COMn)"
' for the rest. Any other class is refused as WMI refuses an unknown one.
Namespace Global.System.Management

    Public Class ManagementException
        Inherits SystemException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly Eigenschaften As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal caption As String)
            Eigenschaften("Caption") = caption
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not Eigenschaften.ContainsKey(propertyName) Then Throw New ManagementException("Not found")
                Return Eigenschaften(propertyName)
            End Get
        End Property
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        Private Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)

        Friend Sub New(ByVal objekte As IList(Of ManagementObject))
            MyBase.New(objekte)
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly Abfrage As String

        Public Sub New(ByVal scope As String, ByVal queryString As String)
            Abfrage = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim Von As Integer = Abfrage.ToUpperInvariant().IndexOf(" FROM ")
            Dim Klasse As String = If(Von < 0, "", Abfrage.Substring(Von + 6).Trim())
            If Not Klasse.Equals("Win32_PnPEntity", StringComparison.OrdinalIgnoreCase) Then Throw New ManagementException("Invalid class")
            Dim Geraete As String() = IO.Ports.SerialPort.Geraete()
            Dim Objekte As New List(Of ManagementObject)
            For i As Integer = 0 To Geraete.Length - 1
                Dim Usb As Boolean = Geraete(i).Contains("ttyUSB") OrElse Geraete(i).Contains("ttyACM")
                Objekte.Add(New ManagementObject(If(Usb, "USB Serial Port", "Communications Port") & " (COM" & (i + 1) & ")"))
            Next
            Return New ManagementObjectCollection(Objekte)
        End Function
    End Class
End Namespace
