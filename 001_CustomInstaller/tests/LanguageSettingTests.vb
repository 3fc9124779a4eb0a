Imports Microsoft.Win32
Imports Xunit

Public Class LanguageSettingTests
    Private Shared Function Choose(pick As Func(Of CustomInstaller.LanguageSetting, Button)) As String
        Dim dialog As New CustomInstaller.LanguageSetting()
        Dialogs.Drive(Sub() dialog.ShowDialog(), Sub(f) If f Is dialog Then pick(dialog).PerformClick())
        Using key = Registry.CurrentUser.OpenSubKey("SOFTWARE\SyncQuick")
            Return CStr(key.GetValue("Language"))
        End Using
    End Function

    <Fact>
    Public Sub OkStoresTheChosenCodeOnlyWhereNoneIsStored()
        Registry.CurrentUser.CreateSubKey("SOFTWARE\SyncQuick").DeleteValue("Language", False)

        Assert.Equal("Fr", Choose(Function(d)
                                      d.RadioButton2.Checked = True
                                      Return d.CmdOk
                                  End Function))
        Assert.True(CustomInstaller.CustomModule.validated2)
        Assert.Equal("Fr", Choose(Function(d)
                                      d.RadioButton5.Checked = True
                                      Return d.CmdOk
                                  End Function))
    End Sub

    <Fact>
    Public Sub CancelLeavesTheLanguageUnconfirmed()
        Registry.CurrentUser.CreateSubKey("SOFTWARE\SyncQuick").DeleteValue("Language", False)
        Assert.Null(Choose(Function(d) d.CmdCancel))
        Assert.False(CustomInstaller.CustomModule.validated2)
    End Sub
End Class
