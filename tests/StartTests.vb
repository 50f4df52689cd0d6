Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub ClosingTheMainWindowSavesMySettingsOnce()
        Dim saves As Integer = 0
        ' Counts every SettingsSaving event raised while the application runs.
        AddHandler Global.My.Settings.SettingsSaving, Sub() saves += 1
        Assert.Same(Global.My.MySettings.Default, Global.My.Settings)
        ' When the message loop goes idle, closes the first open form so Run returns instead of
        ' blocking the test.
        AddHandler Global.System.Windows.Forms.Application.Idle, Sub() Global.My.Application.OpenForms(0).Close()
        Global.My.Application.Run(New String() {})
        Assert.Equal(1, saves)
    End Sub
End Class
