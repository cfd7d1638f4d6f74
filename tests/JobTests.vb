Public Class JobTests

    ' Shows the program's own form over a new DMI folder holding Files (name, text, name, text...).
    Private Shared Function Shown(ParamArray Files() As String) As DispInfPCGUI
        Dim Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        For Index As Integer = 0 To Files.Length - 1 Step 2
            IO.File.WriteAllText(IO.Path.Combine(Folder, Files(Index)), Files(Index + 1) & vbLf)
        Next
        Environment.SetEnvironmentVariable("DISPINFPC_DMI", Folder)
        Dim Form As New DispInfPCGUI()
        Form.Show()
        Return Form
    End Function

    <Fact>
    Public Sub Hardware_identity_shows_the_DMI_strings()
        Using Form As DispInfPCGUI = Shown("sys_vendor", "Acme", "product_name", "Box 9", "product_sku", "REF-1", "product_serial", "SN1")
            Assert.Equal("Brand ..... : Acme", Form.Controls("Lbl_Manufacturer").Text)
            Assert.Equal("Model ..... : Box 9", Form.Controls("Lbl_Model").Text)
            Assert.Equal("Ref ....... : REF-1", Form.Controls("Lbl_Ref").Text)
            Assert.Equal("Serial .... : SN1", Form.Controls("Lbl_Serial").Text)
        End Using
    End Sub

End Class
