''' <summary>
''' The program's own settings, kept in the appSettings of DateCalc.exe.config beside DateCalc.exe.
''' </summary>
Public Class ConfigurationManager

    Private Shared mConfig As System.Configuration.Configuration = _
        System.Configuration.ConfigurationManager.OpenExeConfiguration(GetType(ConfigurationManager).Assembly.Location)

    ' Prevents a default instance of the ConfigurationManager class from being created.
    Private Sub New()
    End Sub

    ''' <summary>
    ''' A setting's value, Nothing for a key never saved.
    ''' </summary>
    Public Shared Property Item(ByVal key As String) As String
        Get
            Dim setting As System.Configuration.KeyValueConfigurationElement = mConfig.AppSettings.Settings(key)
            If setting Is Nothing Then
                Return Nothing
            End If
            Return setting.Value
        End Get
        Set(ByVal value As String)
            mConfig.AppSettings.Settings.Remove(key)
            mConfig.AppSettings.Settings.Add(key, value)
        End Set
    End Property

    ''' <summary>
    ''' Writes the settings to the settings file, so they are there again after a restart.
    ''' </summary>
    Public Shared Sub Save()
        mConfig.Save()
    End Sub

End Class
