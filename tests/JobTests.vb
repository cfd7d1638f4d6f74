''' <summary>
''' Each test drives the program's real form end to end and then reads its labels by control name.
''' Before showing the form, a test seeds registry values and a fresh DMI folder. Shown points
''' DISPINFPC_DMI at that folder, so Wmi.Dmi answers from the written files, and a file that is not
''' written reads as empty. The shared constructor must run before any registry access, because Mono
''' fixes its store at the first access. The instance constructor then wipes SOFTWARE, so values set
''' by one test never reach the next.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The WOW6432Node and native paths are kept as separate constants so tests can set both and
    ''' check which one the form prefers.
    ''' </summary>
    Private Const ClipWow As String = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\SAGEM SA\CLIP\4.00"
    Private Const ClipNative As String = "HKEY_LOCAL_MACHINE\SOFTWARE\SAGEM SA\CLIP\4.00"
    Private Const VciWow As String = "HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Bosch\VTX-VCI\RNM"
    Private Const VciNative As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Bosch\VTX-VCI\RNM"

    ' Mono reads MONO_REGISTRY_PATH once, at the first registry access: one store for the whole run.
    Shared Sub New()
        ' The shared constructor runs before the first instance constructor, whose delete is the
        ' class's first registry access.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewFolder())
    End Sub

    ' Each test starts with no CLIP or VCI Manager value.
    Public Sub New()
        ' False means no exception when SOFTWARE is absent, as in a run's first test; deleting the
        ' whole tree clears both the WOW6432Node and the native keys.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
    End Sub

    Private Shared Function NewFolder() As String
        ' A random name gives a new empty folder on each call.
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    End Function

    ' Shows the program's own form over a new DMI folder holding Files (name, text, name, text...).
    Private Shared Function Shown(ParamArray Files() As String) As DispInfPCGUI
        Dim Folder As String = NewFolder()
        ' Files is read in pairs, so an odd count fails at Index + 1; each text gets a trailing
        ' line feed, which Dmi trims, so "Acme" is read back as "Acme".
        For Index As Integer = 0 To Files.Length - 1 Step 2
            IO.File.WriteAllText(IO.Path.Combine(Folder, Files(Index)), Files(Index + 1) & vbLf)
        Next
        ' Dmi reads this variable on every call; a later Shown() with no files therefore gets an
        ' empty folder, and every DMI string is "".
        Environment.SetEnvironmentVariable("DISPINFPC_DMI", Folder)
        Dim Form As New DispInfPCGUI()
        Form.Show()
        Return Form
    End Function

    Private Shared Sub SetValue(Key As String, Name As String, Value As String)
        If Value IsNot Nothing Then Registry.SetValue(Key, Name, Value)
    End Sub

    <Fact>
    Public Sub Start_opens_the_form_borderless_at_the_top_right()
        ' The assembly's entry point must be declared on the form class.
        Assert.Equal(GetType(DispInfPCGUI), GetType(DispInfPCGUI).Assembly.EntryPoint.DeclaringType)
        Using Form As DispInfPCGUI = Shown("product_serial", "A long serial number for the widest label")
            Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
            ' A long serial makes that label the widest, and the form must be exactly 5 pixels
            ' wider than it.
            Assert.Equal(Form.Controls("Lbl_Serial").Width + 5, Form.Width)
            Dim Area As Rectangle = Screen.FromControl(Form).WorkingArea
            Assert.Equal(Area.Right, Form.Right)
            Assert.Equal(Area.Top, Form.Top)
        End Using
    End Sub

    <Fact>
    Public Sub Hardware_identity_shows_the_DMI_strings()
        Using Form As DispInfPCGUI = Shown("sys_vendor", "Acme", "product_name", "Box 9", "product_sku", "REF-1", "product_serial", "SN1")
            Assert.Equal("Brand ..... : Acme", Form.Controls("Lbl_Manufacturer").Text)
            Assert.Equal("Model ..... : Box 9", Form.Controls("Lbl_Model").Text)
            Assert.Equal("Ref ....... : REF-1", Form.Controls("Lbl_Ref").Text)
            Assert.Equal("Serial .... : SN1", Form.Controls("Lbl_Serial").Text)
        End Using
    End Sub

    <Fact>
    Public Sub OS_facts_show_the_name_and_word_size()
        Using Form As DispInfPCGUI = Shown()
            ' Mono's name for Linux holds none of the words the form shortens.
            Assert.Equal("OS ........ :" & New Devices.ComputerInfo().OSFullName.TrimEnd(), Form.Controls("Lbl_OS").Text)
            Assert.Equal("Archi ..... : " & If(Environment.Is64BitOperatingSystem, "64-bit", "32-bit"), Form.Controls("Lbl_Archi").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Tool_versions_come_from_the_WOW6432Node_keys_first()
        ' Both copies differ, and the expected texts are the WOW6432Node ones; the first value is
        ' cut at its comma, so "61.2,build 7" shows as "61.2".
        SetValue(ClipWow, "versionCD", "61.2,build 7")
        SetValue(ClipNative, "versionCD", "60.0,build 1")
        SetValue(VciWow, "PlatformId", "2.4.1")
        SetValue(VciNative, "PlatformId", "1.0.0")
        Using Form As DispInfPCGUI = Shown()
            Assert.Equal("CLIP ...... : 61.2", Form.Controls("Lbl_Version").Text)
            Assert.Equal("VCI Manager : 2.4.1", Form.Controls("Lbl_VCI_Mgr").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Network_identity_shows_the_name_and_one_IPv4_address_a_line()
        Using Form As DispInfPCGUI = Shown()
            Assert.Equal("Name ...... : " & Environment.MachineName, Form.Controls("Lbl_Name").Text)
            ' Stripping the prefix and splitting on newlines leaves one address per line; NotEmpty
            ' fails on a machine with no shown address, and IPAddress.Parse throws on any line
            ' that is not an address.
            Dim Lines() As String = Form.Controls("Lbl_IP").Text.Substring("IP add .... : ".Length).Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
            Assert.NotEmpty(Lines)
            For Each Line As String In Lines
                Assert.Equal(AddressFamily.InterNetwork, IPAddress.Parse(Line).AddressFamily)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Refresh_shows_a_changed_version_within_three_seconds()
        SetValue(VciWow, "PlatformId", "1.0")
        Using Form As DispInfPCGUI = Shown()
            SetValue(VciWow, "PlatformId", "2.0")
            Dim Waited As Stopwatch = Stopwatch.StartNew()
            ' DoEvents lets the form's pending messages run on this thread; the loop ends once the
            ' text stops ending in "1.0", or after 4000 ms, which leaves slack over the three
            ' seconds in the test's name.
            While Form.Controls("Lbl_VCI_Mgr").Text.EndsWith("1.0") AndAlso Waited.ElapsedMilliseconds < 4000
                Application.DoEvents()
            End While
            Assert.Equal("VCI Manager : 2.0", Form.Controls("Lbl_VCI_Mgr").Text)
        End Using
    End Sub

    ''' <summary>
    ''' Expected models are exactly what the form must show; in the last row the "-SPX" suffix is
    ''' dropped.
    ''' </summary>
    <Theory>
    <InlineData("CF-18JHxxxx", "CF-18-4")>
    <InlineData("CF-19ZZ1234", "CF-19-8")>
    <InlineData("CFD1-3abc", "CF-D1-3")>
    <InlineData("CF-31ABCDEFGH-SPX", "CF-31ABCDEFGH")>
    Public Sub Panasonic_brand_and_CF_model_map(Model As String, ExpectedModel As String)
        Using Form As DispInfPCGUI = Shown("sys_vendor", "Panasonic Corporation", "product_name", Model)
            Assert.Equal("Brand ..... : Panasonic", Form.Controls("Lbl_Manufacturer").Text)
            Assert.Equal("Model ..... : " & ExpectedModel, Form.Controls("Lbl_Model").Text)
        End Using
    End Sub

    ''' <summary>
    ''' In the first row the model comes from product_family and the reference from product_name; in
    ''' the second the model comes from product_name and the version is cut to "PT571E-01234"; in
    ''' the third, with an empty SKU, product_name fills both.
    ''' </summary>
    <Theory>
    <InlineData("LENOVO", "SKU1", "V1", "ThinkPad T480", "20L5CTO1WW")>
    <InlineData("TOSHIBA", "SKU1", "PT571E-01234RENBSH", "20L5CTO1WW", "PT571E-01234")>
    <InlineData("Acme", "", "V1", "20L5CTO1WW", "20L5CTO1WW")>
    Public Sub Model_and_reference_follow_the_manufacturer(Vendor As String, Sku As String, Version As String, ExpectedModel As String, ExpectedRef As String)
        Using Form As DispInfPCGUI = Shown("sys_vendor", Vendor, "product_family", "ThinkPad T480", "product_name", "20L5CTO1WW", "product_sku", Sku, "product_version", Version)
            Assert.Equal("Model ..... : " & ExpectedModel, Form.Controls("Lbl_Model").Text)
            Assert.Equal("Ref ....... : " & ExpectedRef, Form.Controls("Lbl_Ref").Text)
        End Using
    End Sub

    <Theory>
    <InlineData("7.2,build 3", "7.2", "7.2,build 3")>
    <InlineData(Nothing, "No CLIP found", "No VCI Manager")>
    Public Sub Tool_versions_fall_back_to_the_native_keys(Native As String, Clip As String, Vci As String)
        ' With Nothing, SetValue writes nothing, so neither native key exists and both labels show
        ' their not-found texts.
        SetValue(ClipNative, "versionCD", Native)
        SetValue(VciNative, "PlatformId", Native)
        Using Form As DispInfPCGUI = Shown()
            Assert.Equal("CLIP ...... : " & Clip, Form.Controls("Lbl_Version").Text)
            Assert.Equal("VCI Manager : " & Vci, Form.Controls("Lbl_VCI_Mgr").Text)
        End Using
    End Sub

End Class
