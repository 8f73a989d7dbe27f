Imports IdentityVault

'One test for each job of ../shared/JOBS.md, through the program's own forms
<Collection("Program")>
Public Class JobTests
    Private ReadOnly Licence As LicenceServiceFixture

    ''' <summary>
    ''' xUnit builds a new JobTests for each test but hands every one of them the same collection
    ''' fixture.
    ''' </summary>
    Public Sub New(ByVal fixture As LicenceServiceFixture)
        Licence = fixture
    End Sub

    <Fact>
    Public Sub J01_StartShowsLicenceAgreementOnFirstRunThenPinPad()
        ' FirstRun deletes the vault folder, so the licence agreement comes first. Restart keeps
        ' the vault, so the second Show skips the agreement and labels the button Login instead of
        ' Set.
        FirstRun()
        Assert.True(Forms.frmEULA.Visible)
        Forms.frmEULA.btnAgree.PerformClick()
        PressPIN(PIN)
        ' The reply text is ignored here. Messages is still needed to close the box, or the modal
        ' box would wait for a click.
        Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick)

        Restart()
        Forms.frmPIN.Show()
        Assert.True(Forms.frmPIN.Visible)
        Assert.False(Forms.frmEULA.Visible)
        Assert.Equal("Login", Forms.frmPIN.btnLogin.Text)
    End Sub

    <Fact>
    Public Sub J02_LicenceAgreementShowsItsTextAgreeOpensPinSetupCancelEnds()
        FirstRun()
        Assert.Contains("LICENCE AGREEMENT", Forms.frmEULA.rtxtEULA.Text)
        Forms.frmEULA.btnAgree.PerformClick()
        Assert.True(Forms.frmPIN.Visible)
        Assert.Equal("Set", Forms.frmPIN.btnLogin.Text)

        FirstRun()
        Forms.frmEULA.btnCancel.PerformClick()
        ' ExitRequested only turns true through the ApplicationExitCall close of the watch form in
        ' Gui, so this proves Cancel asked the whole program to end.
        Assert.True(ExitRequested)
    End Sub

    <Fact>
    Public Sub J03_SetPinStoresItEncryptedAndOpensTheVault()
        FirstRun()
        Forms.frmEULA.btnAgree.PerformClick()
        ' Seven presses are one short of the eight-number minimum.
        PressPIN(PIN.Take(7))
        Assert.Equal({"8 or more numbers are required for a valid PIN."}, Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))

        ' The test expects a second press of the same button to leave its colour at ButtonFace.
        PressPIN({7, 7})
        Assert.Equal(Color.FromKnownColor(KnownColor.ButtonFace), Forms.frmPIN.Button7.BackColor)
        PressPIN({8})
        ' Clear is expected to empty the pad and disable itself, so the eight presses below make
        ' up the whole PIN.
        Forms.frmPIN.btnClear.PerformClick()
        Assert.False(Forms.frmPIN.btnClear.Enabled)
        Assert.Equal(Color.FromKnownColor(KnownColor.ButtonFace), Forms.frmPIN.Button8.BackColor)

        PressPIN(PIN)
        Assert.Equal({"The PIN was set successfully."}, Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))
        Assert.True(Forms.frmIdentityManager.Visible)
        Dim objService As New IDVServices
        objService.GetEncryptedPIN()
        ' Status holds the stored PIN after GetEncryptedPIN. The pad joins the buttons with "-",
        ' so "3-1-4-15-9-2-6-5" must be stored encrypted yet decrypt back to that text.
        Assert.NotEqual(String.Join("-", PIN), objService.Status)
        Assert.Equal(String.Join("-", PIN), Decrypt(objService.Status))
    End Sub

    <Fact>
    Public Sub J04_LoginOpensVaultWithAccountTypesAndWrongPinFails()
        OpenNewVault()
        AddIdentity("Bank", "alice", "pw1")
        Restart()
        Forms.frmPIN.Show()
        ' The reverse order is 5, 6, 2, 9, 15, 4, 1, 3: the same buttons in a different order, so
        ' the login must compare order as well as the set of buttons.
        PressPIN(PIN.Reverse())
        Assert.Equal({"Login Failed."}, Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))
        Assert.False(Forms.frmIdentityManager.Visible)

        ' The test relies on the failed attempt leaving the pad empty; otherwise these presses
        ' would follow the wrong ones.
        PressPIN(PIN)
        Assert.Empty(Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))
        Assert.True(Forms.frmIdentityManager.Visible)
        Assert.Equal("Bank", Forms.frmIdentityManager.cboAccountType.SelectedItem)
    End Sub

    <Fact>
    Public Sub J05_PinPadHelpFollowsItsModeAndExitEnds()
        FirstRun()
        Forms.frmEULA.btnAgree.PerformClick()
        ' Single also checks that exactly one box was shown.
        Assert.StartsWith("To setup your PIN", Messages(AddressOf Forms.frmPIN.btnHelp.PerformClick).Single())
        PressPIN(PIN)
        Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick)

        Restart()
        Forms.frmPIN.Show()
        Assert.StartsWith("To login to your Identity Vault", Messages(AddressOf Forms.frmPIN.btnHelp.PerformClick).Single())
        Assert.False(ExitRequested)
        ' In login mode this button ends the program. In change mode (J15) it reads Cancel and
        ' returns to the vault.
        Forms.frmPIN.btnExit.PerformClick()
        Assert.True(ExitRequested)
    End Sub

    <Fact>
    Public Sub J06_PinPadSendsMachineIdAndCapsuleKeyToLicenceService()
        FirstRun()
        ' The GSV request goes out while moving from the agreement to the pin pad, so it is
        ' cleared just before Agree.
        Licence.Clear()
        Forms.frmEULA.btnAgree.PerformClick()
        Dim colCall As Dictionary(Of String, String) = Licence.LastCall("GSV")
        ' TN names the activations table, IDV carries the machine id from GetUUID, and AX must be
        ' a key that Capsule.CPK accepts.
        Assert.Equal("idv_2013_activations", colCall("TN"))
        Assert.Equal(New IDVServices().GetUUID(), colCall("IDV"))
        Assert.True(New Capsule().CPK(colCall("AX")))
        'The refusal matches none of the answers the code knows: no status is shown
        PressPIN(PIN)
        Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick)
        Assert.Equal("", Forms.frmIdentityManager.lblActivationStatus.Text)
    End Sub

    <Fact>
    Public Sub J07_BrowseShowsSortedUserIdsAndTheDecryptedIdentity()
        OpenNewVault()
        ' zed is added before amy, yet the list must read amy then zed, so it is sorted rather
        ' than kept in insertion order.
        AddIdentity("Mail", "zed", "zpw")
        AddIdentity("Mail", "amy", "apw", "mail.example.com", "my notes")
        With Forms.frmIdentityManager
            ' Selecting the type makes the form fill lstUserIDs, and selecting a user fills the
            ' detail fields.
            .cboAccountType.SelectedItem = "Mail"
            Assert.Equal({"amy", "zed"}, .lstUserIDs.Items.Cast(Of String))
            .lstUserIDs.SelectedItem = "amy"
            Assert.Equal("apw", .txtPassword.Text)
            Assert.True(.txtPassword.UseSystemPasswordChar)
            .btnShowPassword.PerformClick()
            Assert.False(.txtPassword.UseSystemPasswordChar)
            Assert.Equal("http://mail.example.com", .txtURL.Text)
            Assert.Equal("my notes", .txtNotes.Text)
        End With
    End Sub

    <Fact>
    Public Sub J08_AddIdentityStoresItEncryptedAndSelectsIt()
        OpenNewVault()
        Forms.frmIdentityManager.btnAddIdentity.PerformClick()
        Assert.Contains("E-mail Accounts", Forms.frmAddIdentity.cboAccountType.Items.Cast(Of String))
        ' With every field empty only the account type message appears, so that field is checked
        ' first and the save stops there.
        Assert.Equal({"You must type or select an Account Type. This can be anything you want - usually a Web site name, company name or other entity where you have the account established."}, Messages(AddressOf Forms.frmAddIdentity.btnSave.PerformClick))
        Forms.frmAddIdentity.btnCancel.PerformClick()
        Assert.False(Forms.frmAddIdentity.Visible)

        AddIdentity("Shop", "bob", "secret", "shop.example.com", "note", "1 Main St")
        Dim colStored As Dictionary(Of String, String) = StoredIdentity("Shop", "bob")
        Assert.NotEqual("secret", colStored("Password"))
        Assert.Equal("secret", Decrypt(colStored("Password")))
        Assert.Equal("note", Decrypt(colStored("Notes")))
        Assert.Equal("http://shop.example.com", colStored("URL"))
        Assert.Equal("1 Main St", colStored("Address"))
        Assert.Equal("bob", Forms.frmIdentityManager.lstUserIDs.SelectedItem)
        Forms.frmIdentityManager.btnAddIdentity.PerformClick()
        Assert.Contains("Shop", Forms.frmAddIdentity.cboAccountType.Items.Cast(Of String))

        'A failed insert keeps the form open with what was typed
        Forms.frmAddIdentity.cboAccountType.Text = "Shop"
        Forms.frmAddIdentity.txtUID.Text = "cid"
        Forms.frmAddIdentity.txtPassword.Text = "pw"
        ' Dropping the table makes the next insert fail. OpenNewVault in later tests removes the
        ' whole vault, so the missing table does not carry over.
        Assert.Equal("SUCCESS", New IDVServices().DropTable("Identities"))
        Assert.StartsWith("Error 2000: ", Messages(AddressOf Forms.frmAddIdentity.btnSave.PerformClick).Single())
        Assert.True(Forms.frmAddIdentity.Visible)
        Assert.Equal("cid", Forms.frmAddIdentity.txtUID.Text)
    End Sub

    <Fact>
    Public Sub J09_GenerateFillsANewTwelveCharacterPassword()
        OpenNewVault()
        Forms.frmIdentityManager.btnAddIdentity.PerformClick()
        Forms.frmAddIdentity.btnGeneratePW.PerformClick()
        Dim strFirst As String = Forms.frmAddIdentity.txtPassword.Text
        Forms.frmAddIdentity.btnGeneratePW.PerformClick()
        Assert.Equal(12, strFirst.Length)
        Assert.NotEqual(strFirst, Forms.frmAddIdentity.txtPassword.Text)
        ' Fifty runs catch lengths that only vary with some random draws.
        For intRun As Integer = 1 To 50
            Dim objGenerator As New IDPWGenerator
            objGenerator.GeneratePassword(8)
            Assert.Equal(8, CStr(objGenerator.Password).Length)
        Next
    End Sub

    <Fact>
    Public Sub J10_SaveChangesUpdatesTheSelectedRecord()
        OpenNewVault()
        AddIdentity("Forum", "carl", "old")
        With Forms.frmIdentityManager
            ' The manager's own fields save through btnUpdate to the selected record, with the URL
            ' prefixed in the same way as on add.
            .txtPassword.Text = "new"
            .txtURL.Text = "forum.example.com"
            .txtNotes.Text = "changed"
            .btnUpdate.PerformClick()
            Assert.Equal("The record was updated successfully.", .lblUIMessage.Text)
            Dim colStored As Dictionary(Of String, String) = StoredIdentity("Forum", "carl")
            Assert.Equal("new", Decrypt(colStored("Password")))
            Assert.Equal("http://forum.example.com", colStored("URL"))
            Assert.Equal("changed", Decrypt(colStored("Notes")))

            ' Changing the user id rewrites the same row: the new pair exists and the old pair is
            ' gone, so no second row is inserted.
            .txtUID.Text = "carla"
            .btnUpdate.PerformClick()
            Assert.Equal("new", Decrypt(StoredIdentity("Forum", "carla")("Password")))
            Assert.Null(StoredIdentity("Forum", "carl"))
        End With
    End Sub

    <Fact>
    Public Sub J11_EditSelectedShowsAndSavesEveryFieldOfTheRecord()
        OpenNewVault()
        AddIdentity("Work", "dave", "pw", "work.example.com", "n1", "Office 1")
        Forms.frmIdentityManager.btnEditView.PerformClick()
        With Forms.frmEditView
            Assert.True(.Visible)
            ' The edit form must show all six fields, with the password and notes decrypted and
            ' the URL as stored, prefix included.
            Assert.Equal({"Work", "dave", "pw", "http://work.example.com", "n1", "Office 1"}, {.cboAccountType.Text, .txtUID.Text, .txtPassword.Text, .txtURL.Text, .txtNotes.Text, .txtAddress.Text})
            Assert.True(.txtPassword.UseSystemPasswordChar)
            .btnCancel.PerformClick()
            Assert.False(.Visible)
        End With

        Forms.frmIdentityManager.btnEditView.PerformClick()
        With Forms.frmEditView
            .cboAccountType.Text = "Home"
            .txtUID.Text = "david"
            .txtPassword.Text = "pw2"
            .txtURL.Text = "home.example.com"
            .txtNotes.Text = "n2"
            .txtAddress.Text = "House 2"
            .btnSave.PerformClick()
            Assert.False(.Visible)
        End With
        ' Saving a new account type and user id moves the record rather than copying it. The
        ' manager then selects the new type and shows the decrypted new password.
        Dim colStored As Dictionary(Of String, String) = StoredIdentity("Home", "david")
        Assert.Equal({"pw2", "http://home.example.com", "n2", "House 2"}, {Decrypt(colStored("Password")), colStored("URL"), Decrypt(colStored("Notes")), colStored("Address")})
        Assert.Null(StoredIdentity("Work", "dave"))
        Assert.Equal("Home", Forms.frmIdentityManager.cboAccountType.SelectedItem)
        Assert.Equal("pw2", Forms.frmIdentityManager.txtPassword.Text)
    End Sub

    <Fact>
    Public Sub J12_DeleteRemovesTheRecordAndRefreshesTheLists()
        OpenNewVault()
        AddIdentity("Games", "eve", "pw")
        AddIdentity("Games", "fay", "pw")
        Forms.frmIdentityManager.lstUserIDs.SelectedItem = "eve"
        Forms.frmIdentityManager.btnRemove.PerformClick()
        ' Removing eve leaves fay as the only entry in the list.
        Assert.Null(StoredIdentity("Games", "eve"))
        Assert.Equal({"fay"}, Forms.frmIdentityManager.lstUserIDs.Items.Cast(Of String))
        ' This second Remove relies on fay being selected after the refresh. With the last Games
        ' row gone, the type list is empty because it only holds types that still have rows.
        Forms.frmIdentityManager.btnRemove.PerformClick()
        Assert.Empty(Forms.frmIdentityManager.cboAccountType.Items)
    End Sub

    <Fact>
    Public Sub J13_CopyPutsUserIdOrPasswordOnTheClipboard()
        OpenNewVault()
        AddIdentity("Chat", "gil", "chatpw")
        Forms.frmIdentityManager.btnCopyUID.PerformClick()
        Assert.Equal("gil", Clipboard.GetText())
        Forms.frmIdentityManager.btnCopyPW.PerformClick()
        Assert.Equal("chatpw", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub J14_GoThereNeedsADotThenHandsTheUrlToTheBrowser()
        OpenNewVault()
        Forms.frmIdentityManager.txtURL.Text = "nowhere"
        ' "nowhere" has no dot, so the URL is refused before any browser is started.
        Assert.Equal({"You must enter a valid URL."}, Messages(AddressOf Forms.frmIdentityManager.btnWeb.PerformClick))
        Forms.frmIdentityManager.txtURL.Text = "www.example.com"
        'Process.Start of the URL fails here (no browser under this Mono): the code shows that error
        Assert.Contains("Win32Exception", Messages(AddressOf Forms.frmIdentityManager.btnWeb.PerformClick).Single())
    End Sub

    <Fact>
    Public Sub J15_ChangePinStoresTheNewPinAndCancelKeepsTheOld()
        OpenNewVault()
        ' In change mode the pad shows Cancel and change-mode help. Cancelling must leave the
        ' stored PIN unchanged.
        Forms.frmIdentityManager.btnPINSetup.PerformClick()
        Assert.True(Forms.frmPIN.Visible)
        Assert.Equal("Cancel", Forms.frmPIN.btnExit.Text)
        Assert.StartsWith("To change your PIN", Messages(AddressOf Forms.frmPIN.btnHelp.PerformClick).Single())
        Forms.frmPIN.btnExit.PerformClick()
        Assert.True(Forms.frmIdentityManager.Visible)
        Dim objService As New IDVServices
        objService.GetEncryptedPIN()
        Assert.Equal(String.Join("-", PIN), Decrypt(objService.Status))

        Forms.frmIdentityManager.btnPINSetup.PerformClick()
        ' Buttons 21 to 14 give "21-20-19-18-17-16-15-14", which replaces the stored PIN, and the
        ' vault stays open.
        PressPIN({21, 20, 19, 18, 17, 16, 15, 14})
        Assert.Equal({"The PIN was set successfully."}, Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))
        objService.GetEncryptedPIN()
        Assert.Equal("21-20-19-18-17-16-15-14", Decrypt(objService.Status))
        Assert.True(Forms.frmIdentityManager.Visible)
    End Sub

    <Fact>
    Public Sub J16_PinMismatchBeforeEachGuardedActionEndsTheProgram()
        ' Each guarded button gets a fresh vault, since every mismatch asks the program to end.
        For Each strButton As String In {"btnAddIdentity", "btnUpdate", "btnRemove", "btnEditView", "btnPINSetup"}
            OpenNewVault()
            AddIdentity("Bank", "hal", "pw")
            Forms.frmIdentityManager.txtPassword.Text = "edited"
            ' The session PIN is replaced with an encrypted PIN that differs from the one stored,
            ' which forces the mismatch.
            strPIN = New Agent.Symmetric().EncodeSYM("1-2-3-4-5-6-7-8", RSAKey)
            Dim texts As List(Of String) = Messages(AddressOf CType(Forms.frmIdentityManager.Controls.Find(strButton, True)(0), Button).PerformClick)
            Assert.Equal(Pin_Mismatch_Message & " The program will now exit.", texts.Single())
            Assert.True(ExitRequested, strButton)
            ' The edited password must not reach the file, and no second form may open, so the PIN
            ' check runs before any save or form change.
            Assert.Equal("pw", Decrypt(StoredIdentity("Bank", "hal")("Password")))
            Assert.False(Forms.frmAddIdentity.Visible Or Forms.frmEditView.Visible Or Forms.frmPIN.Visible, strButton)
        Next
    End Sub

    <Fact>
    Public Sub J17_VerifyDaysRemainingAsksTheLicenceServiceAgain()
        OpenNewVault()
        Licence.Clear()
        ' Rechecking sends GSV again with the machine id and shows no box. The refusal leaves the
        ' activation status empty.
        Assert.Empty(Messages(AddressOf Forms.frmIdentityManager.btnRecheckSubscription.PerformClick))
        Assert.Equal(New IDVServices().GetUUID(), Licence.LastCall("GSV")("IDV"))
        Assert.Equal("", Forms.frmIdentityManager.lblActivationStatus.Text)
    End Sub

    <Fact>
    Public Sub J18_PurchaseAndSupportHandTheirPageToTheBrowser()
        OpenNewVault()
        'Process.Start fails here: purchase ignores that, support says so
        Assert.Empty(Messages(AddressOf Forms.frmIdentityManager.btnPurchase.PerformClick))
        Assert.Equal({"The support system is temporarily unavailbale during maintenance. Please try again later."}, Messages(AddressOf Forms.frmIdentityManager.btnSupport.PerformClick))
        ' The cursor must be back to Arrow after the failed support launch.
        Assert.Equal(Cursors.Arrow, Forms.frmIdentityManager.Cursor)
    End Sub

    <Fact>
    Public Sub J19_ExpirationNoticeEndsTheProgramEitherWay()
        Restart()
        ' Both the form's button and a plain Close must ask the program to end.
        Forms.frmPurchase.Show()
        Forms.frmPurchase.Button1.PerformClick()
        Assert.True(ExitRequested)

        Restart()
        Forms.frmPurchase.Show()
        Forms.frmPurchase.Close()
        Assert.True(ExitRequested)
    End Sub

    <Fact>
    Public Sub J20_ExitEndsTheProgram()
        OpenNewVault()
        Forms.frmIdentityManager.btnExit.PerformClick()
        Assert.True(ExitRequested)
    End Sub

    <Fact>
    Public Sub J21_CapsuleKeysAndCipherRoundTrip()
        Dim objCapsule As New Capsule
        ' A key from GPK must pass CPK, and ECR then DCR must give back the original text.
        Assert.True(objCapsule.CPK(objCapsule.GPK()))
        Assert.Equal("Hello, vault 123!", objCapsule.DCR(objCapsule.ECR("Hello, vault 123!")))
        ' Input that is too short or cannot be deciphered returns these error strings instead of
        ' throwing.
        Assert.Equal("E_Less_Than_Minimim_Length", objCapsule.ECR("abc"))
        Assert.Equal("E_100_UNABLE_TO_DECHIPER", objCapsule.DCR("abc"))
    End Sub

    <Fact>
    Public Sub J22_DbxProxyReachesTheConfiguredServicePlainAndAsync()
        Dim objProxy As New com.cylebex.www.dbx
        Assert.Equal(Global.IdentityVault.My.MySettings.Default.IdentityVault_com_cylebex_www_dbx, objProxy.Url)
        Licence.Clear()
        Assert.Equal("E_AUTH_FAILED", objProxy.GDV("t", 1, "UUID", "x", "k"))
        Assert.Equal("x", Licence.LastCall("GDV")("IDV"))

        Dim strResult As String = Nothing
        AddHandler objProxy.IRCompleted, Sub(sender, e) strResult = e.Result
        objProxy.IRAsync("t", "F", "'v'", "k")
        Dim dtmEnd As Date = Now.AddSeconds(10)
        ' Settle pumps window messages while waiting, with a 10-second limit, so a completion
        ' posted through the message loop can run.
        While strResult Is Nothing AndAlso Now < dtmEnd
            Settle()
            Threading.Thread.Sleep(20)
        End While
        Assert.Equal("E_AUTH_FAILED", strResult)
        ' The DL argument keeps its quotes as sent: "'v'" arrives unchanged.
        Assert.Equal("'v'", Licence.LastCall("IR")("DL"))
    End Sub
End Class
