' Stand-in for Windows Management Instrumentation, which Linux lacks and Mono can't reach (no COM).
' Its GetObject shadows Interaction.GetObject for the form's unqualified calls; the .vbproj
' compiles it only off Windows. It answers InstancesOf from this machine's own facts: SMBIOS
' strings from /sys/class/dmi/id (or the folder named by DISPINFPC_DMI), the network
' interfaces, the machine name and the OS word size.

Public Module Wmi

    Public Function GetObject(PathName As String) As Object
        Return New WmiService()
    End Function

    ' One SMBIOS string; a missing file reads as "".
    Friend Function Dmi(Key As String) As String
        Dim Folder As String = Environment.GetEnvironmentVariable("DISPINFPC_DMI")
        If String.IsNullOrEmpty(Folder) Then Folder = "/sys/class/dmi/id"
        Dim FilePath As String = IO.Path.Combine(Folder, Key)
        If Not IO.File.Exists(FilePath) Then Return ""
        Return IO.File.ReadAllText(FilePath).TrimEnd(ControlChars.Lf)
    End Function

End Module

Public Class WmiService

    ' Query: a class name, optionally followed by " WHERE Prop = 'Value'".
    Public Function InstancesOf(Query As String) As Object
        Dim Parts() As String = Query.Split(New String() {" WHERE "}, StringSplitOptions.None)
        Dim Instances As New List(Of Object)
        Select Case Parts(0).Trim()
            Case "Win32_ComputerSystem" : Instances.Add(New Win32_ComputerSystem())
            Case "Win32_BIOS" : Instances.Add(New Win32_BIOS())
            Case "Win32_OperatingSystem" : Instances.Add(New Win32_OperatingSystem())
            Case "MS_SystemInformation" : Instances.Add(New MS_SystemInformation())
            Case "Win32_NetworkAdapterConfiguration"
                For Each Adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                    Instances.Add(New Win32_NetworkAdapterConfiguration(Adapter))
                Next
        End Select
        If Parts.Length > 1 Then
            Dim Condition() As String = Parts(1).Split("="c)
            Instances.RemoveAll(Function(Item) CStr(CallByName(Item, Condition(0).Trim(), CallType.Get)) <> Condition(1).Trim().Trim("'"c))
        End If
        Return Instances
    End Function

End Class

Public Class Win32_ComputerSystem
    Public Name As String = Environment.MachineName
    Public Manufacturer As String = Dmi("sys_vendor")
    Public Model As String = Dmi("product_name")
End Class

Public Class Win32_BIOS
    Public SerialNumber As String = Dmi("product_serial")
End Class

Public Class Win32_OperatingSystem
    Public OSArchitecture As String = If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit")
    ' Linux has no service pack.
    Public CSDVersion As String = ""
End Class

Public Class MS_SystemInformation
    Public SystemFamily As String = Dmi("product_family")
    Public SystemProductName As String = Dmi("product_name")
    Public SystemSKU As String = Dmi("product_sku")
    Public SystemVersion As String = Dmi("product_version")
End Class

Public Class Win32_NetworkAdapterConfiguration
    Public IPEnabled As Boolean
    Public IPAddress As String()

    Public Sub New(Adapter As NetworkInterface)
        Dim Addresses As New List(Of String)
        For Each Unicast As UnicastIPAddressInformation In Adapter.GetIPProperties().UnicastAddresses
            Addresses.Add(Unicast.Address.ToString())
        Next
        IPAddress = Addresses.ToArray()
        IPEnabled = Adapter.OperationalStatus = OperationalStatus.Up AndAlso
            Adapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso Addresses.Count > 0
    End Sub
End Class
