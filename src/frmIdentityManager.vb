Imports Microsoft.Win32
Public Class frmIdentityManager

    'CLOSE BUTTON DISABLED (UC)
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim myCp As CreateParams = MyBase.CreateParams
            myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
            Return myCp
        End Get
    End Property

    Dim strSMTP As String = ""
    Dim strHash As String = ""
    Dim mstrActive As String = ""
    Dim mstrError As String = ""
    Dim bSetup As Boolean


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Application.Exit()
    End Sub


    Private Sub IdentityManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Note the Add Identity form is invisible by default
        'It is made visible by the user on demand
        frmAddIdentity.Visible = False
        frmEditView.Visible = False
        btnRemove.Enabled = False
        btnEditView.Enabled = False
        btnUpdate.Enabled = False

        'Initialize variables
        Dim IDV As IDVServices

        'Instantiate the IDV Service class
        IDV = New IDVServices

        'Create a string variable and save the result of calling CheckDB
        Dim strResult As String = IDV.CheckDB(True)

        'Inspect the result in a select case statement
        Select Case strResult
            Case "FOUND"
                'Note: DO NOT add an option to overwrite the User's database file!
                'We need to leave open the path to using code that allows the user to select the storage location of their DB.
                'Database connections are reset during Package Version Updates - i.e. identities are safe!
            Case "COPIED"
            Case "CREATED"
            Case "ERROR"
                MsgBox("ERROR 1000:" & IDV.Status)
            Case Else
                MsgBox("ERROR 1010:" & strResult)
        End Select

        'Check for the existence of the Identities table
        strResult = IDV.CheckTable(strIdentitiesTableName)

        'Inspect the result in a select case statement
        Select Case strResult.ToUpper
            Case "FOUND"
                'Everything is OK
            Case "NONE"
                'As we don't already have one, we will create a new table from scratch, based on the pre-defined table schema
                strResult = IDV.NewTable(strIdentitiesTableName, strIdentitiesTableFieldlist)
                Select Case strResult.ToUpper
                    Case "SUCCESS"
                    Case Else
                        MsgBox("Error 1020: " & strResult)
                        Exit Sub
                End Select
            Case Else
                MsgBox("Error 1030: " & strResult)
                Exit Sub
        End Select

        'Finally discard the instance variable and get out of here.
        IDV = Nothing
    End Sub

    Private Sub cboAccountType_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboAccountType.MouseClick
        lblUIMessage.Text = ""
        ToolTip1.SetToolTip(btnAddIdentity, "Click here to add accounts and identities to your vault.")
    End Sub

    Private Sub cboAccountType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccountType.SelectedIndexChanged
        'Loads the identities for the selected Account Type into a listbox
        'AccountType is the name of the database field that has distinct values to
        'populate the Account Types List (cboAccountType).

        If IsNothing(cboAccountType.SelectedItem) Then Exit Sub
        Try
            LoadIdentities(cboAccountType.SelectedItem.ToString)

        Catch ex As Exception
            MsgBox("Error 1040 " & vbCrLf & cboAccountType.SelectedItem.ToString & vbCrLf & ex.ToString)
        End Try

    End Sub
    Friend Sub LoadIdentities(ByVal strAccountType As String)
        'Loads the identities for the selected Account Type into a listbox
        'UID is the name of the database field that has the values to
        'populate the Identities List (lstUserIDs).

        'Get ready to loop through the records to get the UserIDs from each record in
        'the table and insert them into the identities List Box
        Dim IDV As New IDVServices
        Dim col As New Collection

        lblUIMessage.Text = ""

        'Save me from myself
        strAccountType = cboAccountType.SelectedItem.ToString
        'Clear any fields left over from the last time LoadIdentities was run
        txtUID.Text = ""
        txtPassword.Text = ""
        txtURL.Text = ""
        txtNotes.Text = ""

        'Load the user ID's of identities of the selected account into the Identities List
        lstUserIDs.Items.Clear()
        col = IDV.GetFieldValues(strIdentitiesTableName, "UID", "AccountType='" & SqlText(strAccountType) & "'")
        For Each strUID In col
            lstUserIDs.Items.Add(strUID.ToString)
        Next
        lstUserIDs.Sorted = True

        'Set the focus on the first item in the list
        '(should also be sorted alphabetically)
        If lstUserIDs.Items.Count > 0 Then
            lstUserIDs.SelectedIndex = 0
        End If

        IDV = Nothing
        col = Nothing
    End Sub


    Private Sub UpdateRegistry(ByVal strItemName As String, ByVal strValue As String)

        Dim registrykey As RegistryKey
        registrykey = Registry.LocalMachine.OpenSubKey(RegKeyPath, True)

        If registrykey Is Nothing Then
            registrykey = Registry.LocalMachine.CreateSubKey(RegKeyPath)

        End If
        registrykey.SetValue(strItemName, strValue)

        registrykey.Close()

    End Sub

    Private Function GetCodeFromRegistry(ByVal strItemName As String) As String

        Dim registrykey As RegistryKey
        Dim strRegSetting As String = ""

        registrykey = Registry.LocalMachine.OpenSubKey(RegKeyPath, True)

        If registrykey Is Nothing Then
            Return "NONE"
        End If

        strRegSetting = registrykey.GetValue(strItemName, "NONE")

        registrykey.Close()
        Return strRegSetting
    End Function

    Private Sub lstUserIDs_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstUserIDs.MouseClick
        lblUIMessage.Text = ""
        txtPassword.UseSystemPasswordChar = True
        btnShowPassword.Text = "Show"
    End Sub

    Private Sub lstUserIDs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUserIDs.SelectedIndexChanged
        lblUIMessage.Text = ""
        txtURL.Text = ""
        txtPassword.Text = ""
        txtNotes.Text = ""
        btnUpdate.Enabled = False

        If Not IsNothing(lstUserIDs.SelectedItem) Then
            LoadIdentity(lstUserIDs.SelectedItem.ToString)
        End If

    End Sub
    Friend Sub LoadAccountTypes()
        cboAccountType.Items.Clear()
        Dim col As Collection
        Dim IDV As New IDVServices
        col = IDV.GetDistinctRows(strIdentitiesTableName, "AccountType")

        For Each strItem As String In col
            cboAccountType.Items.Add(strItem)
        Next

        IDV = Nothing

    End Sub
    Friend Sub LoadIdentity(ByVal strUID As String)
        'Loads the UserID, and decrypts the password when the user selects a UserID in
        'the lstUserIDs Listbox

        'Create a new IDV instance
        Dim IDV As New IDVServices
        Dim strAccountType As String = ""
        Dim strURL As String = ""
        Dim strPassword As String
        Dim strNotes As String

        strPassword = ""
        strNotes = ""
        strAccountType = cboAccountType.SelectedItem.ToString

        Try
            strPassword = IDV.GetStringValue(strIdentitiesTableName, "Password", "AccountType='" & SqlText(strAccountType) & "' and UID='" & SqlText(strUID) & "'")
            If strPassword <> "" Then
                strPassword = Decrypt(strPassword)
            End If
            strNotes = IDV.GetStringValue(strIdentitiesTableName, "Notes", "AccountType='" & SqlText(strAccountType) & "' and UID='" & SqlText(strUID) & "'")
            If strNotes <> "" Then
                strNotes = Decrypt(strNotes)
            End If
            strURL = IDV.GetStringValue(strIdentitiesTableName, "URL", "AccountType='" & SqlText(strAccountType) & "' and UID='" & SqlText(strUID) & "'")


        Catch ex As Exception
            MsgBox(ex.ToString & " - " & IDV.Status)

        End Try

        If strPassword <> "" Then
            txtPassword.Text = strPassword
        End If

        txtUID.Text = strUID

        If strNotes <> "" Then
            txtNotes.Text = strNotes
        End If

        If strURL <> "" Then
            txtURL.Text = strURL
        End If
        If lstUserIDs.Items.Count > 0 Then
            btnRemove.Enabled = True
            btnEditView.Enabled = True
        Else
            btnRemove.Enabled = False
            btnEditView.Enabled = False
        End If

        'Discard the instance you created for sure!
        IDV = Nothing

    End Sub

    Private Sub btnAddIdentity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIdentity.Click

        If Pin_Mismatch_Check() Then Exit Sub
        lblUIMessage.Text = ""
        frmAddIdentity.LoadAccountTypes()
        If cboAccountType.Text <> "" Then
            frmAddIdentity.cboAccountType.Text = cboAccountType.Text
        End If
        frmAddIdentity.Visible = True
        frmAddIdentity.Activate()
        frmAddIdentity.cboAccountType.Sorted = True

    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        If cboAccountType.Text = "" Or lstUserIDs.Items.Count = 0 Then Exit Sub

        Dim strAccountType As String = ""
        Dim strUID As String = ""
        Dim intNewIndex As Integer = 0

        If Pin_Mismatch_Check() Then Exit Sub

        'Instatiate new class instance
        Dim IDV As New IDVServices

        strAccountType = cboAccountType.SelectedItem.ToString

        If Not IsNothing(lstUserIDs.SelectedItem) Then
            strUID = lstUserIDs.SelectedItem.ToString
            Try
                IDV.DeleteRecord(strIdentitiesTableName, "AccountType='" & SqlText(strAccountType) & "' AND UID='" & SqlText(strUID) & "'")
            Catch ex As Exception
                MsgBox("ERROR 1050" & vbCrLf & ex.ToString)
            End Try

            txtURL.Text = ""
            txtUID.Text = ""
            txtNotes.Text = ""
            txtPassword.Text = ""

            'REFRESH THE IDENTITIES LIST
            lstUserIDs.Items.Clear()
            LoadAccountTypes()

            'find the account type that was selected, and reselect it
            Dim strItem As Object

            For Each strItem In cboAccountType.Items
                If strItem.ToString = strAccountType Then
                    cboAccountType.SelectedIndex = intNewIndex
                    Exit For
                End If
                intNewIndex = intNewIndex + 1
            Next

            If intNewIndex = 0 Then
                If cboAccountType.Items.Count > 0 Then
                    cboAccountType.SelectedItem = cboAccountType.Items(0)
                End If
            End If

        End If

        IDV = Nothing

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If Pin_Mismatch_Check() Then Exit Sub

        'Updates only the password and notes fields of a record based on matching the UserID
        'to the user's selection from it's own list.

        Dim strAccountType As String
        Dim strNotes As String
        Dim strResult As String = ""
        Dim strPassword As String
        Dim strUID As String
        Dim strURL As String = txtURL.Text
        strNotes = Trim(txtNotes.Text)
        strPassword = ""
        strUID = lstUserIDs.SelectedItem.ToString
        strAccountType = cboAccountType.Text

        'clean up the URL before saving it - add http if it is needed
        If strURL <> "" Then
            If Not Strings.Left(strURL.ToUpper, 4) = "HTTP" And Not Strings.Left(strURL.ToUpper, 3) = "FTP" And InStr(strURL, ":") = 0 Then
                If InStr(strURL, ".") > 0 And Not strURL.ToUpper = "N/A" Then
                    strURL = "http://" & strURL
                End If
            End If
        End If

        If IsNothing(lstUserIDs.SelectedItem) Then
            MsgBox("You have not selected an Identity to update. Select an item in the Identities list first.")
            Exit Sub
        End If

        If txtPassword.Text = "" Then
            strPassword = "N/A"
            txtPassword.UseSystemPasswordChar = False
            btnShowPassword.Text = "Hide"
        Else
            'assign the password from the password textbox upon the form
            strPassword = txtPassword.Text
        End If

        'First update the text box data fields using the IDV class
        Try

            If strUID <> txtUID.Text Then
                strResult = UpdateRecordWithNewUID(strAccountType, strUID, txtUID.Text, strPassword, strURL, strNotes)
            Else
                strResult = UpdateRecord(strAccountType, strUID, strPassword, strURL, strNotes)
            End If
        Catch ex As System.Exception
            strResult = "ERROR 1070" & vbCrLf & ex.ToString
        End Try

        If strResult = "OK" Then
            strResult = "The record was updated successfully."
        Else
            strResult = "The record was not updated: " & strResult

        End If

        LoadIdentity(txtUID.Text)

        'assign the results from the update procedure to the label
        lblUIMessage.Text = strResult

    End Sub

    Private Function Pin_Mismatch_Check() As Boolean

        Dim strSessionPIN As String = ""
        Dim strInternalPIN As String = ""

        'Code to verify that the PIN entered on the startup screen matches what was stored in the database
        'Instantate a new class instance
        Dim IDV As New IDVServices

        'Recall the encrypted Pin stored in the database
        IDV.GetEncryptedPIN()
        Dim strStatus As String = Strings.Left(IDV.Status, 5)

        Select Case strStatus
            Case "ERROR"
                MsgBox("ERROR 1060" & vbNewLine & IDV.Status)
                Return False
            Case Else
                strInternalPIN = Decrypt(IDV.Status)
        End Select

        'decrypt the PIN in the global variable
        strSessionPIN = Decrypt(strPIN)
        If strInternalPIN <> strSessionPIN Then
            MsgBox(Pin_Mismatch_Message & " The program will now exit.", , "PIN MISMATCH!")
            Application.Exit()
            Return True
        End If
        IDV = Nothing
        Return False

    End Function
    Private Function UpdateRecordWithNewUID(ByVal strAccountType As String, ByVal strOldUID As String, ByVal strNewUID As String, ByVal strPassword As String, ByVal strURL As String, ByVal strNotes As String) As String

        'Code to update a record of a UUID (like the database primary key). This is specifically for the Password Manager form

        'instatiate a new class instance
        Dim IDV As New IDVServices

        'declare data variables
        Dim strResult As String = "OK"
        Dim intR_ID As Integer


        'Deal with existing R_ID pattern for UUID
        Pin_Mismatch_Check()
        If strNotes <> "" Then
            strNotes = Encrypt(strNotes)
        End If

        'get a recordset with the record that is being updated, based on the key (integer R_ID value)
        intR_ID = IDV.GetR_ID(strIdentitiesTableName, "AccountType='" & SqlText(strAccountType) & "' AND UID='" & SqlText(strOldUID) & "'")

        'So now, because we have the R_ID that matches the original UID, we can rewrite the UID to a new value.
        'Note that just using the R_ID, UpdateRecord can be used to write the entire record.
        Try
            IDV.UpdateRecordWithNewUID(strIdentitiesTableName, "UID='" & SqlText(strNewUID) & "', Password='" & SqlText(Encrypt(strPassword)) & "', URL='" & SqlText(strURL) & "', Notes='" & SqlText(strNotes) & "'", intR_ID)
            If IDV.Status <> "SUCCESS" Then strResult = "ERROR 1070" & vbCrLf & IDV.Status
        Catch ex As Exception
            strResult = "ERROR 1070" & vbCrLf & ex.ToString

        End Try

        Return strResult

    End Function

    Private Function UpdateRecord(ByVal strAccountType As String, ByVal strUID As String, ByVal strPassword As String, ByVal strURL As String, ByVal strNotes As String) As String

        'Code to update a record of a UUID (like the database primary key). This is specifically for the Password Manager form

        'instatiate a new class instance
        Dim IDV As New IDVServices

        'declare data variables
        Dim strResult As String = "OK"

        'Deal with existing R_ID pattern for UUID
        Pin_Mismatch_Check()
        If strNotes <> "" Then
            strNotes = Encrypt(strNotes)
        End If

        'Update the record matching the account type and UserID
        Try
            IDV.UpdateRecord(strIdentitiesTableName, "Password='" & SqlText(Encrypt(strPassword)) & "', URL='" & SqlText(strURL) & "', Notes='" & SqlText(strNotes) & "'", "AccountType='" & SqlText(strAccountType) & "' AND UID='" & SqlText(strUID) & "'")
            If IDV.Status <> "SUCCESS" Then strResult = "ERROR 1070" & vbCrLf & IDV.Status
        Catch ex As Exception
            strResult = "ERROR 1070" & vbCrLf & ex.ToString
        End Try

        Return strResult

    End Function

    Private Function SqlText(ByVal strValue As String) As String
        'Double any single quotes so the value can be placed inside a quoted SQL string
        Return Replace(strValue, "'", "''")
    End Function

    Private Function Encrypt(ByVal StringToEncrypt As String) As String
        Dim objSym As New Agent.Symmetric
        Return objSym.EncodeSYM(StringToEncrypt, RSAKey)
    End Function

    Private Function Decrypt(ByVal StringToDecrypt As String) As String
        Dim objSym As New Agent.Symmetric
        Return objSym.DecodeSYM(StringToDecrypt, RSAKey)
    End Function

    Private Sub btnEditView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditView.Click

        If cboAccountType.Text = "" Or lstUserIDs.Items.Count = 0 Then Exit Sub

        Dim IDV As New IDVServices
        Dim intR_ID As Integer

        'Check the PIN code
        If Pin_Mismatch_Check() Then Exit Sub

        lblUIMessage.Text = ""


        If IsNothing(cboAccountType.SelectedItem) Then
            MsgBox("You must select an Account Type, then select a UserID from the Identities List.")
        End If

        If IsNothing(lstUserIDs.SelectedItem) Then
            MsgBox("You must select the UserID in the Identities List that you wish to edit or view.")
            Exit Sub
        Else
            Try
                'Get the R_ID from the database based on the results of the drop down lists (pointer to the exact record for the update)
                intR_ID = IDV.GetR_ID(strIdentitiesTableName, "AccountType='" & SqlText(cboAccountType.Text) & "' AND UID='" & SqlText(lstUserIDs.SelectedItem.ToString) & "'")

            Catch ex As Exception
                MsgBox("ERROR 1080" & vbCrLf & ex.ToString)
                Exit Sub
            End Try
        End If

        'try to free up some memory using good instance variable discard practices:
        IDV = Nothing

        frmEditView.LoadAccountTypes()
        frmEditView.LoadIdentity(intR_ID)

        'save the R_ID as a dummy variable for the purpose of passing it to the Update Record sub
        '(subsequent retrievals will use this same code
        frmEditView.lblR_ID.Text = intR_ID.ToString

        'Show the Edit and View Form, prefilled with the form data
        frmEditView.Show()


    End Sub

    Private Sub btnPINSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPINSetup.Click

        If Pin_Mismatch_Check() Then Exit Sub

        'This opens the frmPIN form, sets it's text property to Set New PIN, and calls the ChangePIN Sub
        frmPIN.Visible = True
        frmPIN.Text = "Enter NEW PIN:"
        frmPIN.ChangePIN()
        frmPIN.Activate()
        Me.Visible = False

    End Sub

    Private Sub txtURL_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtURL.MouseClick
        lblUIMessage.Text = ""
    End Sub

    Private Sub txtPassword_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPassword.MouseClick
        lblUIMessage.Text = ""
    End Sub

    Private Sub txtNotes_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNotes.MouseClick
        lblUIMessage.Text = ""
    End Sub

    Private Sub frmIdentityManager_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        lblUIMessage.Text = ""
    End Sub

    Private Sub lblUIMessage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblUIMessage.MouseClick
        lblUIMessage.Text = ""
    End Sub

    Private Sub btnCopyUID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyUID.Click
        If Not txtUID.Text = "" Then
            Clipboard.SetText(txtUID.Text)
        End If
    End Sub

    Private Sub btnCopyPW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyPW.Click

        If Not txtPassword.Text = "" Then
            Clipboard.SetText(txtPassword.Text)
        End If
    End Sub

    Private Sub txtUID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUID.TextChanged
        If lstUserIDs.Items.Count > 0 Then
            If lstUserIDs.SelectedIndex >= 0 Then
                btnUpdate.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        If lstUserIDs.Items.Count > 0 Then
            If lstUserIDs.SelectedIndex >= 0 Then
                btnUpdate.Enabled = True
            End If
        End If
    End Sub

    Private Sub ToolTip1_Draw(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawToolTipEventArgs) Handles ToolTip1.Draw
        ' Draw the standard background.
        e.DrawBackground()

        ' Draw the standard border.
        e.DrawBorder()

        ' Draw the ToolTip text in the
        ' upper-left corner.
        e.DrawText()
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click

        Dim IDV As New IDVServices
        Dim strPID As String = IDV.GetUUID

        Dim URLAuth As String
        Try
            'Set the hour glass pointer and start the web page
            Me.Cursor = Cursors.AppStarting
            URLAuth = Encrypt(strPID)
            Process.Start("https://www.cylebex.com/idv_purchase.aspx?" & URLAuth)
        Catch ex As Exception
        End Try
        IDV = Nothing
        'Set the pointer arrow back to show we are done
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupport.Click

        Dim IDV As New IDVServices
        Dim strPID As String = IDV.GetUUID
        Dim URLAuth As String
        Try
            'Set the hour glass pointer and start the web page
            Me.Cursor = Cursors.AppStarting
            URLAuth = Encrypt(strPID)
            Process.Start("http://www.cylebex.com/supportrequest.aspx?PID=" & URLAuth & "&PNM=" & Encrypt("IDV"))
        Catch ex As Exception
            MsgBox("The support system is temporarily unavailbale during maintenance. Please try again later.")
        End Try
        IDV = Nothing
        'Set the pointer arrow back to show we are done
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWeb.Click
        Dim strURL As String = txtURL.Text.ToLower
        Dim IDV As New IDVServices
        Dim strPID As String = IDV.GetUUID
        Dim UUIDAuth As String

        'If no URL is entered it will find this out here:
        If InStr(strURL, ".") = 0 Then
            MsgBox("You must enter a valid URL.")
            Exit Sub
        End If

        'See if the string lacks http or ftp, if so we'll run a little typo fixer
        If Not Strings.Left(strURL, 4) = "http" And Not Strings.Left(strURL, 4) = "ftp:" Then
            If cboAccountType.Text = "FTP Sites" Then
                strURL = "ftp://" & strURL
            Else
                strURL = "http://" & strURL
            End If
        End If

        Try
            'Visit the web site
            'Set the hour glass pointer and start the web page
            Me.Cursor = Cursors.AppStarting
            UUIDAuth = Encrypt(strPID)
            Process.Start(strURL)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        IDV = Nothing

        'Set the pointer arrow back to show we are done
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub btnShowPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPassword.Click
        If txtPassword.UseSystemPasswordChar Then
            txtPassword.UseSystemPasswordChar = False
            btnShowPassword.Text = "Hide"
        Else
            txtPassword.UseSystemPasswordChar = True
            btnShowPassword.Text = "Show"
        End If
    End Sub

    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        If lstUserIDs.Items.Count > 0 Then
            If lstUserIDs.SelectedIndex >= 0 Then
                btnUpdate.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnRecheckSubscription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecheckSubscription.Click
        'Check with the server and update databae if necessary

        Dim strPID As String = ""
        Dim IDV As New IDVServices
        Try
            strPID = IDV.GetUUID
        Catch ex As Exception

        End Try
        IDV = Nothing
        SynchPaidStatus(strPID)
    End Sub

    Private Sub SynchPaidStatus(ByVal strUUID As String)
        Dim WS As New com.cylebex.www.dbx
        Dim PaidRecord As New Capsule
        Dim strStatus As String = ""
        Dim strPKEY As String = ""
        Dim strIDVReturn As String = ""
        Dim strPaid As String = ""

        Try
            strPKEY = PaidRecord.GPK
        Catch ex As Exception
            PaidRecord = Nothing
            WS = Nothing
            MsgBox("ERROR 1090: Critical" & vbNewLine & vbNewLine & "Identity Vault has encountered an unrecoverable error. Please e-mail CyleBex support.")
            Application.Exit()
        Finally
            PaidRecord = Nothing
        End Try

        Try
            strStatus = WS.GSV("idv_2013_activations", 3, "UUID", strUUID, strPKEY)
        Catch ex As Exception
            MsgBox("You must have a working internet connection. Please correct this, and try again.")
            lblActivationStatus.Text = "No network connection."
            Exit Sub
        End Try

        'First set the variable here as not paid
        Select Case strStatus
            Case "NOACCOUNT"
                'Insert a demo record
                Try
                    WS.IR("idv_2013_activations", "UUID,PaidStatus,EXPDate", "'" & SqlText(strUUID) & "','DEMO','" & DateTime.Now.AddDays(30).ToShortDateString & "'", strPKEY)
                    strPaid = "DEMO"
                    strTimeToExpiration = "30"
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            Case "ERROR"
                WS.SLM("!!ERROR 1100 (IDV) ERROR returned from WSDBO.GSV Activation Checks!", "UUID: " & strUUID & vbNewLine & vbNewLine & "Steps: Check Activations Manager, and also test WSDBO from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@cylebex.com")
                lblActivationStatus.Text = "Please try again later."
                Exit Sub

            Case ""
                WS.SLM("!!ERROR 1110 (IDV) EMPTY STRING being returned from WSDBO.GSV Activation Checks!", "UUID: " & strUUID & vbNewLine & vbNewLine & "Steps: Check Activations Manager, and also test WSDBO from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@cylebex.com")
                lblActivationStatus.Text = "Please try again later."
                Exit Sub


            Case "DEMO"
                'Check if this client is still OK for the demo period
                strStatus = WS.GSV("idv_2013_activations", 6, "UUID", strUUID, strPKEY)

                Select Case strStatus
                    Case "E_AUTH_FAILED"
                        WS.SLM("!!ERROR 1120 (IDV) PKEY auth failing on WSDBO.GSV Activation Checks!", "UUID: " & strUUID & vbNewLine & vbNewLine & "Steps: Check Activations Manager, and also test WSDBO from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@cylebex.com")
                        lblActivationStatus.Text = "Please try again later."
                        Exit Sub

                    Case "NOACCOUNT"
                        'First IR a reord with zero days left
                        WS.IR("idv_2013_activations", "UUID,PaidStatus,EXPDate", "'" & SqlText(strUUID) & "','DEMO','" & DateTime.Now.AddDays(30).ToShortDateString & "'", strPKEY)
                        WS.SLM("!!ERROR 1130 (IDV) Unexpected NOACCOUNT returned from WSDBO.GDV Expiration Checks!", "UUID: " & strUUID & vbNewLine & vbNewLine & "Steps: Check Activations Manager, and also test WSDBO from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@cylebex.com")
                        'Give 30 days to correct the problem, resetting twice a year until someone access the activations table and resolves the issue.
                        strPaid = "DEMO"
                    Case "ERROR"
                        WS.SLM("!!ERROR 1140 (IDV) Unexcpected ERROR returned from WSDBO.GDV Expiration Checks!", "UUID: " & strUUID & vbNewLine & vbNewLine & "Steps: Check Activations Manager, and also test WSDBO from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@cylebex.com")
                        lblActivationStatus.Text = "Please try again later."
                        Exit Sub
                    Case Else
                        'Check the expiration date
                        Dim dtActivated As DateTime
                        Dim ts As TimeSpan

                        Try
                            dtActivated = CDate(Convert.ToDateTime(strStatus).ToShortDateString)
                        Catch ex As Exception
                            MsgBox("ERROR 886")
                        End Try

                        'Compare the date here

                        If CDate(DateTime.Now.ToShortDateString) > dtActivated Then

                            frmPurchase.Visible = True
                            frmPurchase.Activate()
                            frmPurchase.txtExpirationMessage.Text = "Your Free Trial period has expired. Please click the button below to purchase a subscription to Identity Vault. Payment is easy via Paypal, and you won't need to download anything."
                            Me.Visible = False
                            Me.ShowInTaskbar = False
                            Me.WindowState = FormWindowState.Minimized
                            Exit Sub

                        Else
                            'Set the paid variable accordingly
                            strPaid = "DEMO"
                            'update the version in the database
                            strStatus = WS.USV("idv_2013_activations", "Version", Application.ProductVersion.ToString, "UUID", strUUID, strPKEY)
                            ts = dtActivated - CDate(DateTime.Now.ToShortDateString)
                            strTimeToExpiration = ts.Days.ToString
                            lblActivationStatus.Text = "Trial Mode: " & strTimeToExpiration & " days remaining (confirmed)."
                            lblActivationStatus.ForeColor = Color.Yellow
                        End If
                End Select

            Case "PAID"
                strPaid = "PAID"
                'update the version in the database
                strStatus = WS.USV("idv_2013_activations", "Version", Application.ProductVersion.ToString, "UUID", strUUID, strPKEY)

        End Select

        'Discard the instance variable of the class
        WS = Nothing

    End Sub

End Class
