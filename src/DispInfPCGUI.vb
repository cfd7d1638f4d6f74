' Gathers machine facts through WMI, the registry and My.Computer, shortens them into fixed label
' texts and shows them in a small overlay pinned to the top-right corner of the screen. Load fills
' the per-machine fields once. It reads the manufacturer first because the model and reference
' lookups branch on it, then colours the labels and calls RefreshDisplay. RefreshDisplay re-reads
' both registry versions, the machine name and the IPv4 list, rewrites all ten labels, sizes the
' form to the widest label and moves it.
Option Explicit On
Option Infer Off

''' <summary>
''' Borderless overlay. Load reads the fixed hardware and OS facts once; RefreshDisplay is rerun by
''' Timer1 every 3000 ms to refresh the tool versions, machine name, IP list, width and position.
''' </summary>
Public Class DispInfPCGUI

    ''' <summary>
    ''' These fields are filled only in Load and then read by every RefreshDisplay call, so they
    ''' keep their first values for the life of the form.
    ''' </summary>
    Dim strManufacturer As String
    Dim strModel As String
    Dim strSKU As String
    Dim strSerial As String
    Dim strArchi As String
    Dim strSP As String

    Private Sub DispInfPCGUI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The manufacturer must be read before the model and reference, because GetComputerModel
        ' and GetModelSKU both compare the strManufacturer field.
        strManufacturer = GetComputerManufacturer()
        strModel = GetComputerModel()
        strSKU = GetModelSKU()
        strSerial = GetMBSerialNumber()
        strSP = GetSP()

        Dim TempOS As String
        TempOS = My.Computer.Info.OSFullName
        ' The replacements shorten the edition in several spellings, so "Microsoft Windows 10 Pro"
        ' becomes " Win 10 Pro" with a leading space left by removing the first word.
        TempOS = TempOS.Replace("Microsoft", "")
        TempOS = TempOS.Replace("Windows", "Win")
        TempOS = TempOS.Replace("Professional", "Pro")
        TempOS = TempOS.Replace("Professionnel", "Pro")
        TempOS = TempOS.Replace("Profesional", "Pro")
        TempOS = TempOS.Replace("Enterprise", "Ent")
        TempOS = TempOS.Replace("Entreprise", "Ent")
        TempOS = TempOS.TrimEnd(" "c)

        ' These checks collapse longer names to a fixed form, so " Win 10 Pro N" becomes " Win 10
        ' Pro". The leading space is what separates the text from the "OS ........ :" label
        ' prefix, which has no trailing space.
        If TempOS.Contains("Win 7 Pro") Then TempOS = " Win 7 Pro"
        If TempOS.Contains("Win 7 Ent") Then TempOS = " Win 7 Ent"
        If TempOS.Contains("Win 10 Pro") Then TempOS = " Win 10 Pro"
        If TempOS.Contains("Win 10 Ent") Then TempOS = " Win 10 Ent"

        ' GetSP returns either "" or a form like " SP1", so " Win 7 Pro" becomes " Win 7 Pro SP1".
        strOS = TempOS & strSP

        strArchi = GetOSArchi()

        ' Both "64 bits" and "64-bit" end up as "64-bit". The "32 Bits" fallback from GetOSArchi
        ' becomes "32-bit". A value holding neither digit is shown unchanged.
        If strArchi.Contains("32") Then strArchi = "32-bit"
        If strArchi.Contains("64") Then strArchi = "64-bit"

        ' RefreshDisplay reads these two again straight away, so only its values reach the labels.
        strName = GetMachineName()
        strIP = GetIpAddress()

        Dim MyColor As New System.Drawing.Color()
        MyColor = System.Drawing.Color.ForestGreen
        Lbl_Manufacturer.ForeColor = MyColor
        Lbl_Archi.ForeColor = MyColor
        Lbl_Model.ForeColor = MyColor
        Lbl_Name.ForeColor = MyColor
        Lbl_OS.ForeColor = MyColor
        Lbl_Ref.ForeColor = MyColor
        Lbl_Serial.ForeColor = MyColor
        Lbl_IP.ForeColor = MyColor
        Lbl_Version.ForeColor = MyColor
        Lbl_VCI_Mgr.ForeColor = MyColor

        MyColor = Nothing
        RefreshDisplay()

    End Sub
#Region "Déclarations des fonctions externes"

    ''' <summary>
    ''' Concatenates the addresses of every IP-enabled adapter, one per line, each followed by a
    ''' newline. Entries containing ":" (IPv6) are skipped. The result is "" when no adapter has an
    ''' IPv4 address.
    ''' </summary>
    Private Function GetIpAddress() As String

        Dim moReturn As Object
        Dim strIPAddress As String = ""
        Dim intCounter As Object
        Dim Objetmo As Object

        moReturn = GetObject("WinMgmts:").InstancesOf("Win32_NetworkAdapterConfiguration WHERE IPEnabled = 'True'")

        For Each Objetmo In moReturn
            If Not (Objetmo.IPAddress Is Nothing) Then
                For intCounter = LBound(Objetmo.IPAddress) To UBound(Objetmo.IPAddress)
                    If InStr(Objetmo.IPAddress(intCounter), ":") <= 0 Then
                        strIPAddress = strIPAddress & Objetmo.IPAddress(intCounter) & vbNewLine
                    End If
                Next
            End If
        Next

        GetIpAddress = strIPAddress

        'Libérer la mémoire
        strIPAddress = Nothing
        moReturn = Nothing
        Objetmo = Nothing
    End Function


    ''' <summary>
    ''' If WMI returns several instances, the last one wins. The result is "" when none are
    ''' returned.
    ''' </summary>
    Private Function GetMachineName() As String

        Dim strMachineName As String = ""
        Dim InstListComputer As Object

        InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_ComputerSystem")

        For Each objMachineName As Object In InstListComputer
            strMachineName = objMachineName.Name
        Next

        'Libérer la mémoire
        GetMachineName = strMachineName

        strMachineName = Nothing
        InstListComputer = Nothing

    End Function


    ''' <summary>
    ''' Reads the serial from Win32_BIOS, not from the board, and keeps the last instance's value.
    ''' </summary>
    Private Function GetMBSerialNumber() As String

        Dim strMBSerialNumber As String = ""
        Dim InstListComputer As Object

        InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_BIOS")

        For Each objMBSerialNumber As Object In InstListComputer
            strMBSerialNumber = objMBSerialNumber.SerialNumber
        Next

        'Libérer la mémoire
        GetMBSerialNumber = strMBSerialNumber

        strMBSerialNumber = Nothing
        InstListComputer = Nothing

    End Function


    ''' <summary>
    ''' If reading OSArchitecture throws, "32 Bits" is used instead, and Load then maps it to
    ''' "32-bit".
    ''' </summary>
    Private Function GetOSArchi() As String

        Dim strOSArchi As String = ""
        Dim InstListComputer As Object
        Dim InstItem As Object

        InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_OperatingSystem")

        For Each InstItem In InstListComputer
            Try
                strOSArchi = InstItem.OSArchitecture
            Catch ex As Exception
                strOSArchi = "32 Bits"
            End Try
        Next

        'Libérer la mémoire
        GetOSArchi = strOSArchi

        strOSArchi = Nothing
        InstListComputer = Nothing
        InstItem = Nothing

    End Function


    ''' <summary>
    ''' Only the exact texts "Service Pack 1" to "Service Pack 3" produce a suffix. Anything else,
    ''' including an empty value or a read that throws, gives "".
    ''' </summary>
    Private Function GetSP() As String

        Dim strSP As String = ""
        Dim strSPread As String = ""
        Dim InstListComputer As Object
        Dim InstItem As Object

        InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_OperatingSystem")

        For Each InstItem In InstListComputer
            Try
                strSP = InstItem.CSDVersion
            Catch ex As Exception
                strSP = ""
            End Try
        Next

        Select Case strSP

            Case "Service Pack 1"
                strSPread = " SP1"
            Case "Service Pack 2"
                strSPread = " SP2"
            Case "Service Pack 3"
                strSPread = " SP3"
            Case Else
                strSPread = ""

        End Select

        'Libérer la mémoire
        GetSP = strSPread

        strSP = Nothing
        InstListComputer = Nothing
        InstItem = Nothing

    End Function


    Private Function GetComputerManufacturer() As String

        Dim strManufacturer As String = ""
        Dim InstListComputer As Object

        InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_ComputerSystem")

        For Each objComputer As Object In InstListComputer
            strManufacturer = objComputer.Manufacturer
        Next

        ' Any manufacturer string that contains this word is reduced to the word alone, so longer
        ' vendor strings compare equal elsewhere.
        If strManufacturer.Contains("Panasonic") Then strManufacturer = "Panasonic"

        'Libérer la mémoire
        GetComputerManufacturer = strManufacturer

        strManufacturer = Nothing
        InstListComputer = Nothing

    End Function


    Private Function GetComputerModel() As String

        Dim strModel As String = ""
        Dim InstListComputer As Object

        ' The local strModel hides the field of the same name. Only the comparison uses the field,
        ' which Load has already set.
        If strManufacturer = "LENOVO" Then

            InstListComputer = GetObject("WinMgmts:\\localhost\root\WMI").InstancesOf("MS_SystemInformation")
            For Each objModelComputer As Object In InstListComputer
                strModel = objModelComputer.SystemFamily
            Next

        Else

            InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_ComputerSystem")
            For Each objModelComputer As Object In InstListComputer
                strModel = objModelComputer.model
            Next

            ' The prefixes are tested in order and the first match wins. Values that match none
            ' are kept whole, except those ending in "-SPX", which keep only their first 13
            ' characters.
            If strModel.StartsWith("CF-18JH") Then
                strModel = "CF-18-4"
            ElseIf strModel.StartsWith("CF-19EH") Then
                strModel = "CF-19-1"
            ElseIf strModel.StartsWith("CF-19HH") Then
                strModel = "CF-19-2"
            ElseIf strModel.StartsWith("CF-19MH") Then
                strModel = "CF-19-3"
            ElseIf strModel.StartsWith("CF-19TH") Then
                strModel = "CF-19-4"
            ElseIf strModel.StartsWith("CF-19XH") Then
                strModel = "CF-19-5"
            ElseIf strModel.StartsWith("CF-193H") Then
                strModel = "CF-19-6"
            ElseIf strModel.StartsWith("CF-19ZZ") Then
                strModel = "CF-19-8"
            ElseIf strModel.StartsWith("CF-D1AE") Then
                strModel = "CF-D1-1"
            ElseIf strModel.StartsWith("CF-D1GE") Then
                strModel = "CF-D1-2"
            ElseIf strModel.StartsWith("CFD1-3") Then
                strModel = "CF-D1-3"
            ElseIf strModel.EndsWith("-SPX") Then
                strModel = strModel.Substring(0, 13)
            End If

        End If

        'Libérer la mémoire
        GetComputerModel = strModel

        strModel = Nothing
        InstListComputer = Nothing

    End Function


    Private Function GetModelSKU() As String

        Dim strModelSKU As String = ""
        Dim InstListComputer As Object
        Dim InstItem As Object

        InstListComputer = GetObject("WinMgmts:\\localhost\root\WMI").InstancesOf("MS_SystemInformation")

        For Each InstItem In InstListComputer
            ' Which MS_SystemInformation property serves as the reference depends on the
            ' manufacturer read earlier in Load.
            If strManufacturer = "LENOVO" Then
                strModelSKU = InstItem.SystemProductName
            ElseIf strManufacturer = "TOSHIBA" Then
                strModelSKU = InstItem.SystemVersion
            Else
                strModelSKU = InstItem.SystemSKU
            End If
        Next

        'Découpe de la référence Toshiba
        If strModelSKU.Contains("RENBSH") Then strModelSKU = strModelSKU.Substring(0, 12)

        ' If the chosen property yielded an empty reference, the Win32_ComputerSystem model is
        ' used in its place.
        If strModelSKU = "" Then
            InstListComputer = GetObject("WinMgmts:").InstancesOf("Win32_ComputerSystem")
            For Each InstItem In InstListComputer
                strModelSKU = InstItem.model
            Next
        End If

        'Libérer la mémoire
        GetModelSKU = strModelSKU

        strModelSKU = Nothing
        InstListComputer = Nothing
        InstItem = Nothing

    End Function


    ''' <summary>
    ''' Tries the 32-bit registry view under WOW6432Node first, then the native path. A missing key
    ''' or value returns Nothing either way, and RefreshDisplay turns that into "No CLIP found".
    ''' </summary>
    Private Function GetClipVersion() As String
        Dim CLIP_Version As String
        CLIP_Version = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\SAGEM SA\CLIP\4.00", "versionCD", Nothing)
        If CLIP_Version Is Nothing Then
            CLIP_Version = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\SAGEM SA\CLIP\4.00", "versionCD", Nothing)
        End If
        Return CLIP_Version
    End Function

    ''' <summary>
    ''' Uses the same two-path lookup as GetClipVersion. Nothing from both paths becomes "No VCI
    ''' Manager" in RefreshDisplay.
    ''' </summary>
    Private Function GetVCIMgrVersion() As String
        Dim VCI_Mgr_Version As String
        VCI_Mgr_Version = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\WOW6432Node\Bosch\VTX-VCI\RNM", "PlatformId", Nothing)
        If VCI_Mgr_Version Is Nothing Then
            VCI_Mgr_Version = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Bosch\VTX-VCI\RNM", "PlatformId", Nothing)
        End If
        Return VCI_Mgr_Version
    End Function

#End Region

    ''' <summary>
    ''' These fields are rewritten on every RefreshDisplay call: the two versions from the registry,
    ''' and the name and IP list from WMI.
    ''' </summary>
    Dim strName As String
    Dim strOS As String
    Dim strIP As String
    Dim strVersion As String
    Dim strVerVCI_Mgr As String

    Public Sub RefreshDisplay()
        Dim TotalW As Integer
        Dim TotalH As Integer
        Dim CLIP_Var As String

        'CLIP Version

        CLIP_Var = GetClipVersion()
        If CLIP_Var IsNot Nothing Then
            ' Only the text before the first comma is kept, so a value "A,B" is shown as "A". A
            ' value without a comma is shown whole.
            strVersion = CLIP_Var.Split(","c)(0)
        Else
            strVersion = "No CLIP found"
        End If

        'VCI Manager Version

        strVerVCI_Mgr = GetVCIMgrVersion()
        If strVerVCI_Mgr Is Nothing Then
            strVerVCI_Mgr = "No VCI Manager"
        End If

        strName = GetMachineName()
        strIP = GetIpAddress()

        Lbl_Manufacturer.Text = "Brand ..... : " & strManufacturer
        Lbl_Model.Text = "Model ..... : " & strModel
        Lbl_Ref.Text = "Ref ....... : " & strSKU
        Lbl_Serial.Text = "Serial .... : " & strSerial
        Lbl_Version.Text = "CLIP ...... : " & strVersion
        Lbl_VCI_Mgr.Text = "VCI Manager : " & strVerVCI_Mgr
        Lbl_OS.Text = "OS ........ :" & strOS
        Lbl_Archi.Text = "Archi ..... : " & strArchi
        Lbl_Name.Text = "Name ...... : " & strName
        Lbl_IP.Text = "IP add .... : " & strIP

        ' TotalW starts at 0 and ends as the largest label width. The widths are read only after
        ' all the texts have been assigned.
        If Lbl_Manufacturer.Width > TotalW Then TotalW = Lbl_Manufacturer.Width
        If Lbl_Model.Width > TotalW Then TotalW = Lbl_Model.Width
        If Lbl_Ref.Width > TotalW Then TotalW = Lbl_Ref.Width
        If Lbl_Serial.Width > TotalW Then TotalW = Lbl_Serial.Width
        If Lbl_OS.Width > TotalW Then TotalW = Lbl_OS.Width
        If Lbl_Archi.Width > TotalW Then TotalW = Lbl_Archi.Width
        If Lbl_Name.Width > TotalW Then TotalW = Lbl_Name.Width
        If Lbl_IP.Width > TotalW Then TotalW = Lbl_IP.Width
        If Lbl_Version.Width > TotalW Then TotalW = Lbl_Version.Width
        If Lbl_VCI_Mgr.Width > TotalW Then TotalW = Lbl_VCI_Mgr.Width

        TotalH = Lbl_Manufacturer.Height + Lbl_Model.Height + Lbl_Ref.Height + Lbl_Serial.Height _
        + Lbl_OS.Height + Lbl_Archi.Height + Lbl_Name.Height + Lbl_IP.Height

        ' The 5-pixel margin keeps the widest label clear of the right edge once the form is
        ' pinned there.
        Me.Width = TotalW + 5
        ' With the background colour as the transparency key, the form's background is drawn
        ' see-through, so only the label text shows on the desktop.
        Me.TransparencyKey = Me.BackColor

        ' The screen is chosen from the form's current location, so the overlay stays on whichever
        ' monitor it is on.
        Dim CurrentScreen As Object = Screen.FromPoint(Me.Location)
        ' The form is placed against the right and top edges of that screen's working area. For
        ' example, a Right of 1920 and a width of 305 give X = 1615.
        Me.Location = New Point(CurrentScreen.WorkingArea.Right - Me.Width, CurrentScreen.WorkingArea.Top)
        CurrentScreen = Nothing
    End Sub

    ''' <summary>
    ''' All WMI and registry reads in RefreshDisplay run on the UI thread at each tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick repeats the full refresh, including re-pinning the position and width.
        RefreshDisplay()
    End Sub

End Class
