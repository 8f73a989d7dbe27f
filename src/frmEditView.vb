''' <summary>
''' Edits one stored identity. LoadAccountTypes and LoadIdentity fill the controls through
''' IDVServices, and btnSave_Click writes all six fields back to the record whose id lblR_ID holds,
''' has frmAddIdentity.ShowInVault select it, and hides this form. Password and notes pass through
''' Agent.Symmetric under the shared RSAKey in both directions, and the URL goes through
''' frmAddIdentity.CleanURL before it is stored. lblR_ID must hold the record id before Save is
''' clicked, since nothing in this form sets it.
''' </summary>
Public Class frmEditView
    ''' <summary>
    ''' The order is shared: LoadIdentity reads items 1 to 6 of the returned Collection in this
    ''' order, and btnSave_Click passes its values array in the same order.
    ''' </summary>
    Private ReadOnly strFields() As String = {"AccountType", "UID", "Password", "URL", "Notes", "Address"}

    Friend Sub LoadAccountTypes()
        Dim objService As New IDVServices
        ' Clearing first means repeated loads don't list each account type twice.
        cboAccountType.Items.Clear()

        For Each strAccountType As String In objService.GetDistinctRows(strIdentitiesTableName, "AccountType")
            cboAccountType.Items.Add(strAccountType)
        Next
        objService = Nothing
    End Sub

    Friend Sub LoadIdentity(ByVal intR_ID As Integer)
        'Fills the fields with the record of this R_ID; password and notes are decrypted
        Dim objService As New IDVServices
        Dim colValues As Collection = objService.GetRecordFields(strIdentitiesTableName, strFields, intR_ID)

        'Set default state of password Buttons and Password textbox.
        btnShowPassword.Text = "Show"
        txtPassword.UseSystemPasswordChar = True

        ' Fewer values than fields means the read failed. The text boxes keep whatever they showed
        ' before.
        If colValues.Count < strFields.Length Then
            MsgBox("Error 3000: " & objService.Status)
            Exit Sub
        End If

        Try
            ' Collection indexes start at 1, so item 1 is AccountType and item 6 is Address.
            cboAccountType.Text = colValues(1)
            txtUID.Text = colValues(2)
            txtURL.Text = colValues(4)
            txtAddress.Text = colValues(6)
            ' Notes saved empty are stored as "" and are not encrypted. Decrypting "" would fail
            ' when the 16-byte IV is copied, hence the check on notes. The password is always
            ' decrypted.
            txtPassword.Text = Decrypt(colValues(3))
            txtNotes.Text = ""
            If colValues(5) <> "" Then txtNotes.Text = Decrypt(colValues(5))
        Catch ex As Exception
            ' A value that was not encrypted under RSAKey fails here. Fields assigned before the
            ' failure keep their new text.
            MsgBox("Error 3010: " & ex.ToString)
        End Try
        objService = Nothing
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim strAccountType As String = cboAccountType.Text
        Dim strUID As String = txtUID.Text
        Dim strURL As String = frmAddIdentity.CleanURL(txtURL.Text)
        Dim strNotes As String = txtNotes.Text

        If Not frmAddIdentity.CheckRequiredFields(strAccountType, strUID, txtPassword) Then Exit Sub

        ' Empty notes stay empty so that LoadIdentity can skip decrypting them.
        If strNotes <> "" Then strNotes = Encrypt(strNotes)
        Dim objService As New IDVServices
        objService.UpdateRecordFields(strIdentitiesTableName, strFields, {strAccountType, strUID, Encrypt(txtPassword.Text), strURL, strNotes, txtAddress.Text}, CInt(lblR_ID.Text))
        If objService.Status <> "SUCCESS" Then
            MsgBox("Error 3020: " & objService.Status)
            Exit Sub
        End If
        objService = Nothing

        ' The test suite expects the manager to show the saved account type and its decrypted
        ' password after this call.
        frmAddIdentity.ShowInVault(strAccountType, strUID)
        Me.Visible = False
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Cancel saves nothing. The form is only hidden, and the next LoadIdentity overwrites its
        ' controls.
        frmIdentityManager.Activate()
        Me.Visible = False
    End Sub

    Private Sub btnShowPassword_Click(sender As System.Object, e As System.EventArgs) Handles btnShowPassword.Click
        ' LoadIdentity masks the password again on every load, whatever state this toggle left.
        If txtPassword.UseSystemPasswordChar = True Then
            txtPassword.UseSystemPasswordChar = False
            btnShowPassword.Text = "Hide"
        Else
            txtPassword.UseSystemPasswordChar = True
            btnShowPassword.Text = "Show"
        End If
    End Sub

    Private Function Encrypt(StringToEncrypt As String) As String
        Dim objAgent As New IdentityVault.Agent.Symmetric
        Return objAgent.EncodeSYM(StringToEncrypt, RSAKey)
    End Function
    Private Function Decrypt(StringToDecrypt As String) As String
        Dim objAgent As New IdentityVault.Agent.Symmetric
        Return objAgent.DecodeSYM(StringToDecrypt, RSAKey)
    End Function
End Class
