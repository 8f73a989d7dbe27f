''' <summary>
''' Shows license text from an embedded resource; agreeing hides this form and hands control to the
''' PIN form, while cancelling ends the application.
''' </summary>
Public Class frmEULA

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Application.Exit()
    End Sub

    Private Sub btnAgree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgree.Click
        Me.Visible = False
        frmPIN.Activate()
        frmPIN.Visible = True
        frmPIN.SetupForm(False)
    End Sub

    Private Sub eula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The text is assigned to Rtf, so the resource must hold RTF markup rather than plain
        ' text.
        rtxtEULA.Rtf = My.Resources.eula.ToString

    End Sub
End Class
