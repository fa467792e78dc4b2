Imports Xunit

Public Class RegistrationTests

    <Fact>
    Public Sub SavedRegistrationCodeIsInTheSettingsFile()
        ' As RegistrationForm.btnRegister_Click stores a code, and as the forms read it back.
        ConfigurationManager.Item("RegistrationCode") = "12345"
        ConfigurationManager.Save()
        Assert.Equal("12345", ConfigurationManager.Item("RegistrationCode"))
        ' Reopens the file into a new Configuration, so the check reads what Save wrote, not the
        ' cached mConfig.
        Dim saved As System.Configuration.Configuration = _
            System.Configuration.ConfigurationManager.OpenExeConfiguration(GetType(ConfigurationManager).Assembly.Location)
        Assert.Equal("12345", saved.AppSettings.Settings("RegistrationCode").Value)
    End Sub

    <Fact>
    Public Sub KeyNeverSavedIsNothing()
        ' An absent key gives Nothing from Settings, and the getter returns Nothing instead of
        ' reading Value.
        Assert.Null(ConfigurationManager.Item("NeverSaved"))
    End Sub

    <Fact>
    Public Sub DeviceOwnerNameIsDecodedWithoutPadding()
        Environment.SetEnvironmentVariable("DEVICE_OWNER", " Jane Doe ")
        Assert.Equal("Jane Doe", Utility.GetDeviceOwnerName())
        Environment.SetEnvironmentVariable("DEVICE_OWNER", Nothing)
        ' An unset variable is expected to give an empty string, not Nothing.
        Assert.Equal(String.Empty, Utility.GetDeviceOwnerName())
    End Sub

End Class
