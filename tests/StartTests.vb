Imports System.Windows.Forms
Imports Xunit

Public Class StartTests

    'MySettings.Default attaches the auto-save, once a domain, to the My.Application of the first thread that reads it:
    'the program starts in a domain of its own, on an STA thread that is the first reader there.
    <Fact>
    Public Sub ClosingTheMainWindowSavesTheSettings()
        Dim domain = AppDomain.CreateDomain("Start", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            domain.DoCallBack(AddressOf StartAndClose)
            Assert.Equal("Started name", domain.GetData("Application_Name"))
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    Private Shared Sub StartAndClose()
        Dim thread As New Threading.Thread(
            Sub()
                Dim name = Global.My.Settings.Application_Name
                Global.My.Settings.Application_Name = "Started name"
                AddHandler Application.Idle, Sub() If Application.OpenForms.Count > 0 Then Application.OpenForms(0).Close()
                Global.My.MyProject.Application.Run(New String() {})
                Global.My.Settings.Reload()
                AppDomain.CurrentDomain.SetData("Application_Name", Global.My.Settings.Application_Name)
                Global.My.Settings.Application_Name = name
                Global.My.Settings.Save()
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
    End Sub

End Class
