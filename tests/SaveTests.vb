Imports Xunit

Public Class SaveTests

    <Fact>
    Public Sub SaveKeepsTheChangedSettingAndTheDefaultsOfTheOthers()
        Dim settings = Global.My.Settings
        Dim name = settings.Application_Name
        settings.Application_Name = "Saved name"
        settings.Save()
        ' Reload rereads the saved store, so the asserts check what Save wrote rather than the
        ' values held in memory.
        settings.Reload()
        Try
            Assert.Equal("Saved name", settings.Application_Name)
            ' An untouched setting must still read back its default after the round trip.
            Assert.Equal("Try", settings.Text_Title_TryApplication)
        Finally
            ' Puts back the value read before the change.
            settings.Application_Name = name
            settings.Save()
        End Try
    End Sub

End Class
