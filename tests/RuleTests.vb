Imports IdentityVault

'The rules, branches and error paths that the jobs rest on
<Collection("Program")>
Public Class RuleTests

    <Fact>
    Public Sub VaultServiceAnswersForMissingFileTableRecordAndFailingStatements()
        ' Runs one service instance through the vault's life cycle in a fixed order: after
        ' RemoveVault, CheckDB(False) reports NOT FOUND and a PIN read leaves an ERROR status;
        ' CheckDB(True) answers CREATED once and FOUND on the next call.
        RemoveVault()
        Dim objService As New IDVServices
        Assert.Equal("NOT FOUND", objService.CheckDB(False))
        objService.GetEncryptedPIN()
        Assert.StartsWith("ERROR", objService.Status)
        Assert.Equal("CREATED", objService.CheckDB(True))
        Assert.Equal("FOUND", objService.CheckDB(True))

        ' The table check ignores case, since "LOGINS" is found after "Logins" is created. A
        ' second NewTable with the same name returns ERROR and leaves an ERR_NewTable status
        ' instead of throwing.
        Assert.Equal("NONE", objService.CheckTable("Logins"))
        Assert.Equal("SUCCESS", objService.NewTable("Logins", strLoginsTableFieldlist))
        Assert.Equal("FOUND", objService.CheckTable("LOGINS"))
        Assert.Equal("ERROR", objService.NewTable("Logins", strLoginsTableFieldlist))
        Assert.StartsWith("ERR_NewTable", objService.Status)

        ' Record 5 does not exist in the fresh table, so delete, read and update each set "Record
        ' Not Found" in Status, and the read returns an empty collection.
        objService.DeleteRecord("Logins", "R_ID = 5")
        Assert.Equal("Record Not Found", objService.Status)
        Assert.Equal(0, objService.GetRecordFields("Logins", {"PIN"}, 5).Count)
        Assert.Equal("Record Not Found", objService.Status)
        objService.UpdateRecordFields("Logins", {"PIN"}, {"x"}, 5)
        Assert.Equal("Record Not Found", objService.Status)

        ' Bad statements are reported through Status or the return value rather than as
        ' exceptions: here an insert into a missing table and a read of a missing column.
        objService.InsertRecord("INSERT INTO Nowhere([PIN]) VALUES ('x');")
        Assert.StartsWith("ERR_ExecuteInsert", objService.Status)
        Assert.Equal("ERROR", objService.GetStringValue("Logins", "NoSuchColumn", "R_ID = 1"))
        ' Dropping the table brings CheckTable back to NONE.
        Assert.Equal("SUCCESS", objService.DropTable("Logins"))
        Assert.Equal("NONE", objService.CheckTable("Logins"))
    End Sub

    <Fact>
    Public Sub MachineIdFallsBackToTheGuidKeptInTheVault()
        RemoveVault()
        ' Two separate instances must return the same uppercase 8-4-4-4-12 hex GUID, so the value
        ' persists between instances; GetMGUID then reports it through Status.
        Dim strUUID As String = New IDVServices().GetUUID()
        Assert.Matches("^[0-9A-F]{8}(-[0-9A-F]{4}){3}-[0-9A-F]{12}$", strUUID)
        Assert.Equal(strUUID, New IDVServices().GetUUID())
        Dim objService As New IDVServices
        objService.GetMGUID()
        Assert.Equal(strUUID, objService.Status)
    End Sub

    <Fact>
    Public Sub CapsuleRefusesForeignKeysAndUnreadableCipherText()
        Dim objCapsule As New Capsule
        ' Decrypting GPK's output gives the plain key. Swapping its first two characters for "36"
        ' and re-encrypting must make CPK reject the key.
        Dim strPlainKey As String = objCapsule.DCR(objCapsule.GPK())
        Assert.False(objCapsule.CPK(objCapsule.ECR("36" & strPlainKey.Substring(2))))
        ' Text that is not cipher text gives an E_101 error string instead of an exception.
        Assert.StartsWith("E_101_UNABLE_TO_DECHIPER", objCapsule.DCR("abcdefgh"))
        ' A tab does not survive the round trip: it comes back as four spaces.
        Assert.Equal("a    b", objCapsule.DCR(objCapsule.ECR("a" & vbTab & "b")))
    End Sub

    <Fact>
    Public Sub GeneratedPasswordsHaveTwelveCharactersOfEachKind()
        Dim objGenerator As New IDPWGenerator
        ' In each of 200 runs, one symbol, one lowercase a–f and ten uppercase hex characters add
        ' up to exactly the 12 characters, so no other character can appear.
        For intRun As Integer = 1 To 200
            objGenerator.GeneratePassword(12)
            Dim strPassword As String = objGenerator.Password
            Assert.Equal(12, strPassword.Length)
            Assert.Single(strPassword.Where(Function(c) "!#@%".Contains(c)))
            Assert.Single(strPassword.Where(Function(c) "abcdef".Contains(c)))
            Assert.Equal(10, strPassword.Count(Function(c) "0123456789ABCDEF".Contains(c)))
        Next
    End Sub

    <Fact>
    Public Sub SymmetricEncryptionRoundTripsAndRejectsForeignText()
        Dim objAgent As New Agent.Symmetric
        ' The output must be Base64. Encrypting the same text twice must give different cipher
        ' text, while non-ASCII letters and quotes decode unchanged.
        Dim strCipher As String = objAgent.EncodeSYM("Pässwörd 'quoted'", RSAKey)
        Assert.Matches("^[A-Za-z0-9+/]+=*$", strCipher)
        Assert.NotEqual(strCipher, objAgent.EncodeSYM("Pässwörd 'quoted'", RSAKey))
        Assert.Equal("Pässwörd 'quoted'", objAgent.DecodeSYM(strCipher, RSAKey))
        Assert.ThrowsAny(Of Exception)(Function() objAgent.DecodeSYM("not cipher text", RSAKey))
    End Sub

    <Fact>
    Public Sub AddAndSaveChangesAddHttpOnlyToABareAddress()
        OpenNewVault()
        ' Each key is the typed address and each value the URL expected in storage.
        Dim colCases As New Dictionary(Of String, String) From {
            {"N/A", "N/A"}, {"ftp.example.com", "ftp.example.com"}, {"intranet", "intranet"},
            {"https://example.org", "https://example.org"}, {"host.example:8080", "host.example:8080"}}
        For Each objCase As KeyValuePair(Of String, String) In colCases
            AddIdentity("Sites", objCase.Key, "pw", objCase.Key)
            Assert.Equal(objCase.Value, StoredIdentity("Sites", objCase.Key)("URL"))
        Next
        With Forms.frmIdentityManager
            ' The same inputs are then saved over the "intranet" entry through the update button.
            .lstUserIDs.SelectedItem = "intranet"
            For Each objCase As KeyValuePair(Of String, String) In colCases
                .txtURL.Text = objCase.Key
                .btnUpdate.PerformClick()
                Assert.Equal(objCase.Value, StoredIdentity("Sites", "intranet")("URL"))
            Next
        End With
    End Sub

    <Fact>
    Public Sub EditSelectedKeepsEmptyNotesAndReportsAMissingRecord()
        OpenNewVault()
        ' Clearing the notes and saving must store an empty string, and reopening the editor must
        ' show it empty.
        AddIdentity("Work", "ivy", "pw", "", "note")
        Forms.frmIdentityManager.btnEditView.PerformClick()
        Forms.frmEditView.txtNotes.Text = ""
        Forms.frmEditView.btnSave.PerformClick()
        Assert.Equal("", StoredIdentity("Work", "ivy")("Notes"))
        Forms.frmIdentityManager.btnEditView.PerformClick()
        Assert.Equal("", Forms.frmEditView.txtNotes.Text)

        ' Loading a missing identity must raise exactly one message.
        Assert.Equal({"Error 3000: Record Not Found"}, Messages(Sub() Forms.frmEditView.LoadIdentity(999)))
        ' An empty User ID blocks saving with a message, and Cancel leaves the stored record in
        ' place.
        Forms.frmEditView.txtUID.Text = ""
        Assert.StartsWith("You must type something for the User ID field.", Messages(AddressOf Forms.frmEditView.btnSave.PerformClick).Single())
        Forms.frmEditView.btnCancel.PerformClick()
        Assert.NotNull(StoredIdentity("Work", "ivy"))
    End Sub
End Class
