''' <summary>
''' Takes one account identity from the form's fields, checks that account type, user ID and
''' password are filled, and encrypts the password and any notes. It then stores the identity as a
''' row through IDVServices.InsertRecord, using an INSERT query built from the field text. When the
''' service reports "SUCCESS", ShowInVault resets the identity manager form, reloads its account
''' types and selects the new entry, and this form is then cleared and hidden. The account-type list
''' is made of fixed categories plus the distinct AccountType values already stored, with no
''' duplicates. Choosing a category relabels the input prompts, and buttons toggle password masking
''' or fill in a generated password.
''' </summary>
Public Class frmAddIdentity
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click

        Dim strURL As String = txtURL.Text
        Dim strUID As String = txtUID.Text
        Dim strPassword As String = txtPassword.Text
        Dim strNotes As String = txtNotes.Text
        Dim strAccountType As String = cboAccountType.Text
        Dim strAddress As String = txtAddress.Text

        Dim strQuery As String = ""
        strURL = CleanURL(strURL)
        ' CheckRequiredFields may put "N/A" into txtPassword and return False, so the user sees
        ' the placeholder and must press Save again; strPassword was read before this and would
        ' still be empty.
        If Not CheckRequiredFields(strAccountType, strUID, txtPassword) Then Exit Sub

        ' A blank note is stored blank rather than encrypted.
        If strNotes <> "" Then strNotes = Encrypt(strNotes)
        'Escape single apostrophes so the values stay inside their SQL literals.
        strQuery = "INSERT INTO " & strIdentitiesTableName & "([URL],[UID],[Password],[Notes],[AccountType],[Address]) VALUES ('" & Replace(strURL, "'", "''") & "','" & Replace(strUID, "'", "''") & "','" & Encrypt(strPassword) & "','" & strNotes & "','" & Replace(strAccountType, "'", "''") & "','" & Replace(strAddress, "'", "''") & "');"
        Dim objService As New IDVServices
        Try
            objService.InsertRecord(strQuery)
            ' Any status other than "SUCCESS", compared without regard to case, leaves the form
            ' open with its fields intact so the user can retry.
            Select Case objService.Status.ToUpper
                Case "SUCCESS" 'Pass
                Case Else
                    MsgBox("Error 2000: " & objService.Status)
                    Exit Sub
            End Select
        Catch ex As Exception
            MsgBox("Error 2010: " & ex.ToString)
            objService = Nothing
            Exit Sub
        End Try

        objService = Nothing

        ' txtUID.Text still holds the entered user ID here because the fields are cleared only
        ' afterwards; clearing first would pass an empty string.
        ShowInVault(strAccountType, txtUID.Text)

        txtNotes.Text = ""
        txtPassword.Text = ""
        cboAccountType.Text = ""
        txtUID.Text = ""
        txtURL.Text = ""
        txtAddress.Text = ""

        ' Hiding rather than closing keeps this form instance and its loaded account types for the
        ' next add.
        Me.Visible = False
    End Sub

    Friend Shared Function CleanURL(ByVal strURL As String) As String
        'Make sure the address starts with something that makes sense.
        If strURL <> "" Then
            If Strings.Left(strURL.ToUpper, 4) <> "HTTP" And Strings.Left(strURL.ToUpper, 3) <> "FTP" And InStr(strURL, ":") = 0 And InStr(strURL, ".") > 0 And strURL.ToUpper <> "N/A" Then strURL = "http://" & strURL
        End If
        Return strURL
    End Function

    ''' <summary>
    ''' The checks run in this order and stop at the first failure, so each Save shows at most one
    ''' message.
    ''' </summary>
    Friend Shared Function CheckRequiredFields(ByVal strAccountType As String, ByVal strUID As String, ByVal txtPassword As TextBox) As Boolean
        If strAccountType = "" Then
            MsgBox("You must type or select an Account Type. This can be anything you want - usually a Web site name, company name or other entity where you have the account established.")
            Return False
        End If

        If strUID = "" Then
            MsgBox("You must type something for the User ID field. This might be an E-mail Address, UserID or a Screen Name, depending on what was required when you created the account.")
            Return False
        End If

        If txtPassword.Text = "" Then
            txtPassword.Text = "N/A"
            MsgBox("You must type something into the Password field. We have placed ""N/A"" into this field for you. But if there is a password for this Identity, please correct it.")
            Return False
        End If
        Return True
    End Function

    Friend Shared Sub ShowInVault(ByVal strAccountType As String, ByVal strUID As String)
        ' The manager's detail fields and user list are emptied and its account types reloaded
        ' before searching, so the selection is made against fresh items.
        frmIdentityManager.Visible = True
        frmIdentityManager.txtNotes.Text = ""
        frmIdentityManager.txtPassword.Text = ""
        frmIdentityManager.txtURL.Text = ""
        frmIdentityManager.lstUserIDs.Items.Clear()
        frmIdentityManager.LoadAccountTypes()

        ' Highlight the selected Account Type
        Dim intCounter As Integer = -1
        For Each strItem In frmIdentityManager.cboAccountType.Items
            intCounter += 1
            If strItem.ToString = strAccountType Then
                frmIdentityManager.cboAccountType.SelectedItem = frmIdentityManager.cboAccountType.Items.Item(intCounter)
                Exit For
            End If
        Next

        ' Highlight the UserID selected
        intCounter = -1
        ' If no item matches, nothing is selected and no error is raised.
        For Each strItem In frmIdentityManager.lstUserIDs.Items
            intCounter += 1
            If strItem.ToString = strUID Then
                frmIdentityManager.lstUserIDs.SelectedItem = frmIdentityManager.lstUserIDs.Items.Item(intCounter)
                Exit For
            End If
        Next
    End Sub

    Private Sub frmAddIdentity_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Skipped when the combo already has items, so existing entries are not rebuilt.
        If cboAccountType.Items.Count < 1 Then Call LoadAccountTypes()
    End Sub

    ''' <summary>
    ''' Besides filling the list, this resets the password box to masked with the button reading
    ''' "Show".
    ''' </summary>
    Friend Sub LoadAccountTypes()

        Dim objService As New IDVServices
        cboAccountType.Items.Clear()

        'Set default state of password Buttons and Password textbox.
        btnShowPassword.Text = "Show"
        txtPassword.UseSystemPasswordChar = True

        cboAccountType.Items.Add("E-mail Accounts")
        cboAccountType.Items.Add("Facebook")
        cboAccountType.Items.Add("Twitter")
        cboAccountType.Items.Add("LinkedIN")
        cboAccountType.Items.Add("Myspace")
        cboAccountType.Items.Add("Amazon")
        cboAccountType.Items.Add("EBAY")
        cboAccountType.Items.Add("Paypal")
        cboAccountType.Items.Add("FTP Sites")
        cboAccountType.Items.Add("ATM/Bank Accounts")
        cboAccountType.Items.Add("Credit Cards")
        ' Each stored value is added only when CheckAccountType finds no identical text already
        ' listed, so neither the fixed categories nor repeated stored values appear twice.
        Dim aList As Collection = objService.GetDistinctRows(strIdentitiesTableName, "AccountType")

        For Each strAccountType As String In aList
            If CheckAccountType(strAccountType) = False Then
                cboAccountType.Items.Add(strAccountType)
            End If
        Next
        objService = Nothing
    End Sub

    Private Function CheckAccountType(strAccountType As String) As Boolean
        ' The loop scans the whole list without stopping early; any exact, case-sensitive match
        ' makes the result True.
        CheckAccountType = False
        For Each strItem As Object In cboAccountType.Items
            If strItem.ToString = strAccountType Then CheckAccountType = True
        Next
    End Function

    ''' <summary>
    ''' Encrypt and Decrypt both use IdentityVault.Agent.Symmetric with the same RSAKey, so stored
    ''' text decodes with Decrypt only while that key is unchanged.
    ''' </summary>
    Private Function Encrypt(StringToEncrypt As String) As String
        Dim objAgent As New IdentityVault.Agent.Symmetric
        Return objAgent.EncodeSYM(StringToEncrypt, RSAKey)
    End Function
    Private Function Decrypt(StringToDecrypt As String) As String
        Dim objAgent As New IdentityVault.Agent.Symmetric
        Return objAgent.DecodeSYM(StringToDecrypt, RSAKey)
    End Function

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            txtNotes.Text = ""
            ' Cancel removes the combo's items as well as its text.
            cboAccountType.Items.Clear()
            cboAccountType.Text = ""
            txtPassword.Text = ""
            txtUID.Text = ""
            txtURL.Text = ""
        Catch ex As Exception
            MsgBox("Error 2011" & vbNewLine & ex.ToString)
        End Try

        ' The manager form is brought forward before this one is hidden.
        frmIdentityManager.Activate()

        Me.Visible = False
    End Sub
    Private Sub cboAccountType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAccountType.SelectedIndexChanged
        ' SelectedItem is Nothing when the user types a category without picking one, and the
        ' labels then keep their current text.
        If Not IsNothing(cboAccountType.SelectedItem) Then
            ' Each case sets only the labels it names and the others keep their last text; for
            ' example, choosing "Credit Cards" and then another type leaves the card wording on
            ' the password and notes labels.
            Select Case cboAccountType.SelectedItem.ToString
                Case "E-mail Accounts"
                    lblUID.Text = "UserID or E-Mail Address:"
                    lblNotes.Text = "Servers, ports and other notes:"
                Case "Web Sites"
                    lblUID.Text = "UserID:"
                Case "FTP Sites"
                    lblUID.Text = "FTP Username:"
                Case "ATM/Bank Accounts"
                    lblUID.Text = "ATM Card Number:"
                    lblPassword.Text = "PIN or Passcode:"
                Case "Credit Cards"
                    lblUID.Text = "Credit Card Number"
                    lblPassword.Text = "Security Code (CVV Code)"
                    lblNotes.Text = "Name/address on card, notes, etc."
                Case "Building Entry Codes"
                    lblUID.Text = "Building:"
                    lblPassword.Text = "Entry Code:"
                Case "Misc Accounts"
                    lblUID.Text = "UserID:"
                    lblNotes.Text = "Account Details and Notes:"
                Case Else
                    lblUID.Text = "UserID:"
            End Select
        End If
    End Sub

    Private Sub btnShowPassword_Click(sender As System.Object, e As System.EventArgs) Handles btnShowPassword.Click
        ' The button caption always names the opposite of the current masking state.
        If txtPassword.UseSystemPasswordChar = True Then
            txtPassword.UseSystemPasswordChar = False
            btnShowPassword.Text = "Hide"
        Else
            txtPassword.UseSystemPasswordChar = True
            btnShowPassword.Text = "Show"
        End If
    End Sub

    Private Sub txtNotes_LostFocus(sender As Object, e As System.EventArgs) Handles txtNotes.LostFocus
        ' Leading and trailing spaces are removed when the notes box loses focus, before Save
        ' reads it.
        txtNotes.Text = Trim(txtNotes.Text)
    End Sub

    Private Sub btnGeneratePW_Click(sender As System.Object, e As System.EventArgs) Handles btnGeneratePW.Click
        Dim objGenerator As IDPWGenerator = New IDPWGenerator
        ' The generator keeps its result in its Password property, which is read right after this
        ' call.
        objGenerator.GeneratePassword(12)
        txtPassword.Text = objGenerator.Password
    End Sub
End Class
