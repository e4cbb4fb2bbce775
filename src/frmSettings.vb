''' <summary>
''' Loads the shared strWS_URL value into the text box on open, and on OK stores the edited text
''' back into it, appending "?wsdl" when needed. Cancel closes the form without saving anything.
''' </summary>
Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' The check ignores case and looks only at the last four characters, so "Service.ASMX" is
        ' saved as "Service.ASMX?wsdl".
        If LCase(Strings.Right(TextURL.Text, 4)) = "asmx" Then
            TextURL.Text = TextURL.Text & "?wsdl"
        End If

        On Error Resume Next

        strWS_URL = TextURL.Text

        Me.Close()

    End Sub

    Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        TextURL.Text = strWS_URL

    End Sub

End Class
