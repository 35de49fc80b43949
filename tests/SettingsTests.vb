Imports Xunit

Public Class SettingsTests

    <Fact>
    Public Sub DefaultsReadBackWithTheirDeclaredTypes()
        Assert.Equal("Days", Global.My.Settings.Text_Days)
        ' The integer and Boolean defaults are compared as typed values, not as text.
        Assert.Equal(30, Global.My.Settings.Trial_Period_Days)
        Assert.True(Global.My.Settings.CA_Show_Try)
        ' A multi-line default must keep its CR LF break.
        Assert.Contains(vbCrLf, Global.My.Settings.Text_PanelMain_DeActivateApplication_Info)
    End Sub

End Class
