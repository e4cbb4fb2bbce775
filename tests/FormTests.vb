''' <summary>
''' Runs the add-in's forms without showing them: Raise calls each private handler by name, and the
''' settings test passes the bridge address in and out through the shared General.strWS_URL.
''' </summary>
Public Class FormTests
    <Fact>
    Public Sub AboutShowsTheAddInsVersionAndCopyright()
        Dim about As New frmAbout()
        Raise(about, "frmAbout_Load")
        Assert.StartsWith("Version    1.0" & vbNewLine & "Copyright (c) Dalrorex, Inc.", about.lblVersion.Text)
    End Sub

    <Fact>
    Public Sub SettingsKeepsTheBridgeAddressWithWsdlAfterAnAsmxAddress()
        General.strWS_URL = "http://127.0.0.1/ws/api.asmx?wsdl"
        Dim settings As New frmSettings()
        Raise(settings, "frmSettings_Load")
        Assert.Equal(General.strWS_URL, settings.TextURL.Text)
        settings.TextURL.Text = "http://127.0.0.1/bridge/API.ASMX"
        Raise(settings, "cmdOK_Click")
        Assert.Equal("http://127.0.0.1/bridge/API.ASMX?wsdl", General.strWS_URL)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpPageThroughShellExecute()
        ' Nothing is asserted here, so the test passes whenever the help command throws nothing
        ' while the add-in is loaded.
        Using session As New ExcelSession()
            ExcelCode.ExcelShowHelp()
        End Using
    End Sub
End Class
