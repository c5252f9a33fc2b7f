' Stand-in for Windows' management service (WMI), which Mono lacks. Each class has one instance whose
' properties come from this machine's own files; a property the machine does not hold reads Nothing,
' as WMI gives it.
Namespace Global.System.Management

    Public Class ManagementClass
        Private ReadOnly className As String

        Public Sub New(ByVal path As String)
            className = path
        End Sub

        ''' <summary>
        ''' An unknown class name still gives one instance with no properties, where
        ''' System.Management throws a ManagementException.
        ''' </summary>
        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection From {New ManagementObject(className)}
        End Function
    End Class

    Public Class ManagementObjectCollection
        Inherits List(Of ManagementObject)
    End Class

    Public Class ManagementObject
        Private ReadOnly properties As New Dictionary(Of String, Object)

        Friend Sub New(ByVal className As String)
            Select Case className
                Case "Win32_Processor"
                    Dim model As String = IO.File.ReadAllLines("/proc/cpuinfo").FirstOrDefault(Function(line) line.StartsWith("model name"))
                    If model IsNot Nothing Then properties("Name") = model.Substring(model.IndexOf(":") + 1).Trim()
                    properties("ProcessorId") = Read("/etc/machine-id")
                Case "Win32_DiskDrive"
                    Dim disk As String = IO.Directory.GetDirectories("/sys/block").OrderBy(Function(name) name).FirstOrDefault(Function(name) IO.Directory.Exists(name & "/device"))
                    If disk IsNot Nothing Then
                        properties("Model") = Read(disk & "/device/model")
                        properties("Manufacturer") = Read(disk & "/device/vendor")
                        properties("Signature") = Read(disk & "/size")
                    End If
                Case "Win32_BaseBoard"
                    properties("Model") = Read("/sys/class/dmi/id/board_version")
                    properties("Manufacturer") = Read("/sys/class/dmi/id/board_vendor")
                    properties("Name") = Read("/sys/class/dmi/id/board_name")
                    properties("SerialNumber") = Read("/sys/class/dmi/id/board_serial")
            End Select
        End Sub

        ''' <summary>
        ''' A name outside those set here also reads Nothing, where System.Management throws a
        ''' ManagementException for a property the class does not have.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim value As Object = Nothing
                properties.TryGetValue(propertyName, value)
                Return value
            End Get
        End Property

        Private Shared Function Read(ByVal path As String) As Object
            Try
                Dim text As String = IO.File.ReadAllText(path).Trim()
                If text <> "" Then Return text
            Catch
            End Try
            Return Nothing
        End Function
    End Class

End Namespace
