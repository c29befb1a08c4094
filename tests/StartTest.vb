''' <summary>
''' Runs the real application entry point, closes its first open form when idle, and checks that
''' saving settings was raised.
''' </summary>
Public Class StartTest
    <Fact>
    Public Sub SavesSettingsWhenTheMainWindowCloses()
        Dim saved = False
        AddHandler Global.My.Settings.SettingsSaving, Sub() saved = True
        ' Idle is raised only once the message loop started by Main below has no pending messages.
        AddHandler Application.Idle, Sub() Application.OpenForms(0).Close()
        Global.My.MyApplication.Main(New String() {})
        Assert.True(saved)
    End Sub
End Class
