Imports IdentityVault.Agent
Public Class frmPIN
    ''' <summary>
    ''' Holds the PIN pad numbers in the order their buttons were selected. The button handlers add
    ''' and drop entries through UpdateCollection. SetupForm replaces it with an empty collection.
    ''' btnLogin_Click reads it and then sets it to Nothing, so SetupForm has to run again before
    ''' the pad can record another entry.
    ''' </summary>
    Private colPINSequence As Collection
    ''' <summary>
    ''' True while the pad is collecting a new PIN instead of checking one. btnLogin_Click uses it
    ''' to choose between storing the sequence through ResetPIN and comparing it with the decrypted
    ''' stored PIN, and btnHelp_Click uses it to choose the help text.
    ''' </summary>
    Private bPINSetupMode As Boolean
    ''' <summary>
    ''' True only during a PIN change started by ChangePIN from an open vault. While it is set,
    ''' btnExit becomes a cancel that returns to frmIdentityManager instead of ending the
    ''' application, and the change-PIN help text is shown.
    ''' </summary>
    Private bInValidSession As Boolean
    ''' <summary>
    ''' Set by SynchPaidStatus to "PAID", "DEMO" or "" after the server replies. btnLogin_Click
    ''' reads it after a successful entry to fill in the activation label and the purchase buttons
    ''' on frmIdentityManager; any other value blanks the label.
    ''' </summary>
    Private strPaidStatus As String = ""
    ''' <summary>
    ''' Startup runs in three steps: make sure the local database exists, make sure the logins table
    ''' exists and holds a PIN, then prepare the pad through SetupForm, which also synchronizes the
    ''' paid status with the server. Each failure branch shows its own numbered message and ends the
    ''' application, so the number in a report points to the step that failed.
    ''' </summary>
    Private Sub frmPIN_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim objIDVS As IDVServices
        Dim strResults As String = ""

        ' Clear starts disabled and is only enabled by a pad button handler once something has
        ' been selected.
        btnClear.Enabled = False

        'Initialize control variables
        bPINSetupMode = False
        bInValidSession = False

        'The Life Of Idenity Vault begins here:
        objIDVS = New IDVServices

        'Create the Logbook database if it doesn't exist
        Dim strStatus As String = objIDVS.CheckDB(False)
        ' The CheckDB(False) reply is matched as an exact word. "FOUND" and "CREATED" fall through
        ' to the table check, and every other branch leaves the method.
        Select Case strStatus
            Case "FOUND"
                'Everything is in place so far! Proceed with next task
            Case "CREATED"
                'Nothing to do here - fresh DB created. Moving on.
            Case "NOT FOUND"
                'This is probably the first run if the database wasn't found.
                'Initialize Application in Setup Mode and Detour to EULA
                bPINSetupMode = True
                ' A missing database sends the user to frmEULA and hides this form. The method
                ' exits before SetupForm, so neither the pad reset nor the server synchronization
                ' runs on this path.
                frmEULA.Enabled = True
                frmEULA.Visible = True
                frmEULA.Activate()
                Me.Visible = False
                Me.ShowInTaskbar = False
                Me.WindowState = FormWindowState.Minimized
                Exit Sub
            Case "ERROR"
                ' Reports objIDVS.Status rather than strStatus, because for an "ERROR" reply the
                ' detail is held in the service object.
                MsgBox("A critical error has occurred (50): " & objIDVS.Status & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 50")
                Application.Exit()
                Exit Sub
            Case Else
                MsgBox("A critical error has occurred (60): " & strStatus & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 60")
                Application.Exit()
                Exit Sub
        End Select

        'Check if the Logins table exists
        strStatus = objIDVS.CheckTable(strLoginsTableName)
        ' This reply is upper-cased before matching, unlike the CheckDB reply above, so "found"
        ' and "FOUND" both take the first branch.
        Select Case strStatus.ToUpper()
            Case "FOUND"
                'Proceed
                objIDVS.GetEncryptedPIN()
                ' Only the first five characters decide the branch. A Status beginning with
                ' "ERROR" is a failure, an empty Status means no PIN is stored, and anything else
                ' is taken whole as the encrypted PIN. For example, "ERROR: locked" gives "ERROR",
                ' while an empty Status gives "" and starts PIN setup.
                strResults = Strings.Left(objIDVS.Status, 5)
                Select Case strResults
                    Case "ERROR"
                        MsgBox("A critical error has occurred (70): " & objIDVS.Status & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 70")
                        Application.Exit()
                        Exit Sub
                    Case ""
                        'If a PIN doesn't exist then call New subroutine to discover it
                        bPINSetupMode = True
                        SetupForm(False)
                    Case Else
                        'If a PIN exists, save it in memory and run normal startup
                        strPIN = objIDVS.Status
                        SetupForm(False)
                End Select
            Case "NONE"
                'Create Logins Table since it apparently doesn't exist as one of the application defaults
                strStatus = objIDVS.NewTable(strLoginsTableName, strLoginsTableFieldlist)
                Select Case strStatus.ToUpper()
                    Case "SUCCESS"
                        'Even though the table was just created, the insert method of new PIN will update it.
                        'So all we have to do here is prep the form for a new PIN.
                        bPINSetupMode = True
                        Me.Text = "Please Select A PIN:"
                        SetupForm(False)
                    Case Else
                        MsgBox("A critical error has occurred (80): " & strStatus & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 80")
                        Application.Exit()
                        Exit Sub
                End Select
            Case Else
                MsgBox("A critical error has occurred (90): " & strStatus & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 90")
                Application.Exit()
        End Select
        objIDVS = Nothing

    End Sub
    ''' <summary>
    ''' Looks up this machine's activation record through the web service and sets strPaidStatus and
    ''' the shared strTimeToExpiration from the reply. When no record exists it creates a 30-day
    ''' demo record. For a demo it reads the expiry date and shows frmPurchase once the date has
    ''' passed. If the key or the first lookup cannot be obtained, the application ends. Error
    ''' replies only trigger a report message.
    ''' </summary>
    Private Sub SynchPaidStatus(strUUID As String)
        Dim delta As TimeSpan

        Dim pKey As String = ""
        Dim strResults As String
        Dim strEXPDate As String = ""
        strResults = ""

        ' The running product version is written into a newly created activation record and into
        ' the Version column of PAID and still-valid DEMO records.
        Dim strIDVVersion As String = System.Windows.Forms.Application.ProductVersion.ToString

        Dim objWSDBX As New com.cylebex.www.dbx
        Dim objWSCAP As New Capsule

        Try
            ' The pKey obtained here is passed to every later web service call in this method; if
            ' it cannot be obtained, the application is told to exit.
            pKey = objWSCAP.GPK()
        Catch ex As Exception
            objWSCAP = Nothing
            objWSDBX = Nothing
            MsgBox("A critical error has occurred (100): " & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 100")
            Application.Exit()
        End Try

        Try
            ' The reply is matched against "NOACCOUNT", "ERROR", "", "DEMO" and "PAID" below. Any
            ' other reply matches no case and leaves strPaidStatus as it was, so the login screens
            ' then show no activation status.
            strResults = objWSDBX.GSV("idv_2013_activations", 3, "UUID", strUUID, pKey) 'check if the UUID activation record exists on the server
        Catch ex As Exception
            MsgBox("You must have a working internet connection to use Identity Vault. Please correct this, and try again.")
            Application.Exit()
        End Try


        'Check if this UUID has any account on file at all. If it doesn't, create one.
        Select Case strResults
            Case "NOACCOUNT"
                Try
                    ' The new record is a demo whose expiry is today plus 30 days, written as
                    ' short date text. strTimeToExpiration is set to "30" to match, so the first
                    ' login shows a full 30 days.
                    objWSDBX.IR("idv_2013_activations", "UUID,Version,PaidStatus,EXPDate", "'" & strUUID & "','" & strIDVVersion & "','DEMO','" & Date.Now.AddDays(30).ToShortDateString() & "'", pKey)
                    strPaidStatus = "DEMO"
                    strTimeToExpiration = "30"
                Catch ex As Exception
                    Try
                        ' If creating the record throws, a report message is attempted. The user
                        ' is told, and the application ended, only when the report also fails.
                        ' strPaidStatus is not set on this path.
                        objWSDBX.SLM("SQL Server not responding to IDV Client Requests!", "Failure Map: " & vbCrLf & "IDV=>frmPIN=>SynchPaidStatus=> called objWSDBX.GSV with UUID: " & strUUID & vbCrLf & vbCrLf & _
                                     "The SQL Server used by all Samplesoft web services is apparently not responding to this IDV client." & vbCrLf & vbCrLf & _
                                     "Steps: Check that you can access the SQL server, and that the web service (DBX) is functional. If SQL is down, request support. If both SQL and DBX are working, assume the client severed their connection during program execution, and disregard this.", "support@samplesoft.example")
                    Catch ex2 As Exception
                        MsgBox("A critical error has occurred (110): " & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 110")
                        objWSDBX = Nothing
                        Application.Exit()
                    End Try
                End Try

            Case "ERROR"
                Try
                    ' strPaidStatus is cleared only after the report call returns. If the report
                    ' throws, the field keeps its earlier value, and the same holds for the other
                    ' report branches below.
                    objWSDBX.SLM("!!ERROR 111 (IDV) ERROR returned from DBX.GSV Activation Checks!", "UUID: " & strUUID & vbCrLf & vbCrLf & "Steps: Check Activations Manager, and also test DBX from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@samplesoft.example")
                    strPaidStatus = ""
                Catch ex As Exception
                    'ignore subsystem audit messages to the admin if a new error can't be logged
                End Try

            Case ""

                Try
                    ' An empty reply is treated like an error: it is reported, and the paid status
                    ' is left blank so the interface shows no activation text.
                    objWSDBX.SLM("!!ERROR 112 (IDV) EMPTY STRING being returned from DBX.GSV Activation Checks!", "UUID: " & strUUID & vbCrLf & vbCrLf & "Steps: Check Activations Manager, and also test DBX from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@samplesoft.example")
                    strPaidStatus = ""
                Catch ex As Exception
                    'ignore subsystem audit messages to the admin if a new error can't be logged
                End Try

            Case "DEMO"
                'Demo (trial) version has been activated. Check if expired.
                strResults = objWSDBX.GSV("idv_2013_activations", 6, "UUID", strUUID, pKey)

                Select Case strResults
                    Case "E_AUTH_FAILED"
                        Try
                            objWSDBX.SLM("!!ERROR 113 (IDV) PKEY auth failing on DBX.GSV Activation Checks!", "Version: " & strIDVVersion & _
                                         " - UUID: " & strUUID & vbCrLf & vbCrLf & _
                                         "Steps: Check Activations Manager, and also test DBX from a vanilla app. Check the idv_2013_activations" & _
                                         " table immediately and make sure it's OK.", "support@samplesoft.example")
                            strPaidStatus = ""
                        Catch ex As Exception
                            'ignore subsystem audit messages to the admin if a new error can't be logged
                        End Try

                    Case "NOACCOUNT"
                        Try
                            ' Unlike the first-run insert, this one writes only UUID, PaidStatus
                            ' and EXPDate, and the result is still treated as a fresh 30-day demo.
                            objWSDBX.IR("idv_2013_activations", "UUID,PaidStatus,EXPDate", "'" & strUUID & "','DEMO','" & Date.Now.AddDays(30).ToShortDateString() & "'", pKey) 'The account is going to have to be in the database because the GSV call has already been successful. 
                            objWSDBX.SLM("!!ERROR 114 (IDV) Unexpected NOACCOUNT returned from DBX.GDV Expiration Checks!", "UUID: " & strUUID & vbCrLf & vbCrLf & "Steps: Check Activations Manager, and also test DBX from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@samplesoft.example")
                            strPaidStatus = "DEMO"
                        Catch ex As Exception
                            'ignore subsystem audit messages to the admin if a new error can't be logged
                        End Try

                    Case "ERROR"
                        Try
                            ' An ERROR reply to the second read is reported and the status left
                            ' blank, so this run shows neither trial nor paid text.
                            objWSDBX.SLM("!!ERROR 115 (IDV) Unexcpected ERROR returned from DBX.GDV Expiration Checks!", "UUID: " & strUUID & vbCrLf & vbCrLf & "Steps: Check Activations Manager, and also test DBX from a vanilla app. Check the idv_2013_activations table immediately and make sure it's OK.", "support@samplesoft.example")
                            strPaidStatus = ""
                        Catch ex As Exception
                            'ignore subsystem audit messages to the admin if a new error can't be logged
                        End Try

                    Case Else

                        ' If the reply cannot be converted, "ERROR 886" is shown and dtmEXPDate
                        ' keeps the Date default, the earliest value the type holds. The
                        ' comparison below then finds today later and treats the trial as expired.
                        Dim dtmEXPDate As Date

                        Try
                            dtmEXPDate = Convert.ToDateTime(strResults)
                            ' Assigning the short date text back to the Date drops the time of
                            ' day, leaving midnight at the start of the expiry day.
                            dtmEXPDate = dtmEXPDate.ToShortDateString()
                        Catch ex As Exception
                            MsgBox("ERROR 886")
                        End Try

                        Try
                            ' Today's short date is compared with the expiry day at midnight, so
                            ' the trial counts as valid through the whole expiry day. For example,
                            ' an expiry three days away is valid, and so is an expiry on today's
                            ' date.
                            If Date.Now.ToShortDateString() > dtmEXPDate Then

                                'Expired Demo Version. Force Purchase Screen.

                                frmPurchase.Visible = True
                                ' On the expired path, frmPurchase is brought up with its message
                                ' and this form is hidden. Exit Sub skips the version update and
                                ' leaves strPaidStatus unchanged.
                                frmPurchase.Activate()
                                frmPurchase.txtExpirationMessage.Text = "Your Free Trial period has expired. Please click the button below to purchase Identity Vault. Payment is easy via Paypal, and you won't need to download anything."
                                Me.Visible = False
                                Me.ShowInTaskbar = False
                                Me.WindowState = FormWindowState.Minimized
                                Exit Sub
                            Else
                                'Demo Version. Valid EXPDate.
                                'Time remaining in trial added to interface
                                'Update IDV version in activations table.

                                'Update the IDV Version in the server activation table to the latest
                                Try
                                    strPaidStatus = "DEMO"
                                    strResults = objWSDBX.USV("idv_2013_activations", "Version", Application.ProductVersion.ToString(), "UUID", strUUID, pKey)
                                    ' Both dates sit at midnight, so delta.Days is a whole number
                                    ' of days. For example, an expiry 12 days away gives "12", and
                                    ' an expiry of today gives "0".
                                    delta = dtmEXPDate - Date.Today
                                    strTimeToExpiration = delta.Days.ToString()
                                Catch ex As Exception
                                    MsgBox("ERROR 888")

                                End Try
                            End If

                        Catch ex As Exception
                            MsgBox("ERROR 889")
                        End Try
                End Select

            ' A paid record has no expiry check. Only the status is set and the Version column
            ' brought up to the running version, and this update call sits outside any Try.
            Case "PAID"
                'So far so good!
                'Update IDV version in activations table.
                strPaidStatus = "PAID"
                'Update the IDV Version in the server activation table to the latest
                strResults = objWSDBX.USV("idv_2013_activations", "Version", Application.ProductVersion.ToString(), "UUID", strUUID, pKey)

        End Select


        objWSDBX = Nothing

    End Sub
    ''' <summary>
    ''' Resets the pad to an empty sequence with all 21 buttons unhighlighted, hides the three vault
    ''' forms, and sets the caption and button texts for setup or change mode. It then refreshes the
    ''' paid status from the server. Within this form it runs at startup, after Clear, after a
    ''' too-short or failed entry and from ChangePIN, so each of these repeats the server round
    ''' trip.
    ''' </summary>
    Friend Sub SetupForm(Optional bClear As Boolean = False)
        ' Hiding these forms first means no vault window stays open while the pad waits for a PIN.
        frmIdentityManager.Visible = False
        frmEditView.Visible = False
        frmAddIdentity.Visible = False

        'Initialize new collection
        colPINSequence = New Collection

        'Clear all button status

        Button1.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button2.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button2.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button3.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button3.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button4.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button4.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button5.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button5.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button6.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button6.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button7.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button7.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button8.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button8.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button9.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button9.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button10.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button10.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button11.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button11.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button12.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button12.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button13.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button13.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button14.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button14.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button15.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button15.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button16.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button16.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button17.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button17.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button18.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button18.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button19.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button19.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button20.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button20.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Button21.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
        Button21.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        ' The colours above must be restored together with the new empty collection, because each
        ' handler treats a DarkRed button as already selected. A button left red would drop, on
        ' its next click, a value that the new collection does not hold.
        btnClear.Enabled = False

        ' Only setup mode changes the texts here. The Login and Exit captions are put back by
        ' btnLogin_Click after a successful Set and by btnExit_Click after a cancel.
        If bPINSetupMode = True Then
            btnLogin.Text = "Set"
            ToolTip1.SetToolTip(btnLogin, "This button sets the PIN to the currently-selected PIN Pad sequence. Make sure you remember it!")
            Me.Text = "Please Select A PIN:"
            ' Cancel is offered only when a vault session is already open. A first-time setup
            ' keeps Exit, because there is nothing to return to.
            If bInValidSession = True Then
                'if we are changing a PIN we change this button
                'since the user has the option of cancelling
                btnExit.Text = "Cancel"
                ToolTip1.SetToolTip(btnExit, "Cancel the PIN change and return to Identity Vault. Your PIN will remain unchanged.")
            End If
        End If

        'NOW SYNCHRONIZE CLIENT with SERVER
        Dim objIDVS As New IDVServices
        'Get this computer's UUID using WMI
        Dim strUUID As String
        ' The UUID from GetUUID is the key of this machine's activation record in every server
        ' call made by SynchPaidStatus.
        strUUID = objIDVS.GetUUID()
        objIDVS = Nothing
        'Synchronize this IDV's locally-saved status with the one on the server
        SynchPaidStatus(strUUID)
        'END NOW SYNCHRONIZE CLIENT with SERVER

    End Sub
    ''' <summary>
    ''' Each pad button is a toggle. Its DarkRed BackColor is the only record that it is selected: a
    ''' first click highlights it and appends its number to colPINSequence, and a second click
    ''' restores it and removes the number. A number is added only while its button is unselected,
    ''' so each value appears at most once in the sequence.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If Button1.BackColor = Color.DarkRed Then
            Button1.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 1)
        Else
            Button1.BackColor = Color.DarkRed
            Button1.ForeColor = Color.White
            UpdateCollection("add", 1)
            btnClear.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same toggle as Button1_Click, for the value 2. The handlers for 3 to 21 repeat it with their
    ''' own numbers.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If Button2.BackColor = Color.DarkRed Then
            Button2.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button2.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 2)
        Else
            Button2.BackColor = Color.DarkRed
            Button2.ForeColor = Color.White
            UpdateCollection("add", 2)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If Button3.BackColor = Color.DarkRed Then
            Button3.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button3.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 3)
        Else
            Button3.BackColor = Color.DarkRed
            Button3.ForeColor = Color.White
            UpdateCollection("add", 3)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        If Button4.BackColor = Color.DarkRed Then
            Button4.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button4.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 4)
        Else
            ' Here the value is added before the colours change. The order has no effect on the
            ' result, since nothing in between reads the colour.
            UpdateCollection("add", 4)
            Button4.BackColor = Color.DarkRed
            Button4.ForeColor = Color.White
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If Button5.BackColor = Color.DarkRed Then
            Button5.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button5.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 5)
        Else
            Button5.BackColor = Color.DarkRed
            Button5.ForeColor = Color.White
            UpdateCollection("add", 5)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If Button6.BackColor = Color.DarkRed Then
            Button6.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button6.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 6)
        Else
            Button6.BackColor = Color.DarkRed
            Button6.ForeColor = Color.White
            UpdateCollection("add", 6)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        If Button7.BackColor = Color.DarkRed Then
            Button7.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button7.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 7)
        Else
            ' Same reordering as Button4_Click, with the same result.
            UpdateCollection("add", 7)
            Button7.BackColor = Color.DarkRed
            Button7.ForeColor = Color.White
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        If Button8.BackColor = Color.DarkRed Then
            Button8.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button8.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 8)
        Else
            Button8.BackColor = Color.DarkRed
            Button8.ForeColor = Color.White
            UpdateCollection("add", 8)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        If Button9.BackColor = Color.DarkRed Then
            Button9.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button9.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 9)
        Else
            Button9.BackColor = Color.DarkRed
            Button9.ForeColor = Color.White
            UpdateCollection("add", 9)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        If Button10.BackColor = Color.DarkRed Then
            Button10.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button10.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 10)
        Else
            Button10.BackColor = Color.DarkRed
            Button10.ForeColor = Color.White
            UpdateCollection("add", 10)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        If Button11.BackColor = Color.DarkRed Then
            Button11.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button11.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 11)
        Else
            Button11.BackColor = Color.DarkRed
            Button11.ForeColor = Color.White
            UpdateCollection("add", 11)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        If Button12.BackColor = Color.DarkRed Then
            Button12.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button12.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 12)
        Else
            Button12.BackColor = Color.DarkRed
            Button12.ForeColor = Color.White
            UpdateCollection("add", 12)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        If Button13.BackColor = Color.DarkRed Then
            Button13.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button13.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 13)
        Else
            Button13.BackColor = Color.DarkRed
            Button13.ForeColor = Color.White
            UpdateCollection("add", 13)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        If Button14.BackColor = Color.DarkRed Then
            Button14.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button14.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 14)
        Else
            Button14.BackColor = Color.DarkRed
            Button14.ForeColor = Color.White
            UpdateCollection("add", 14)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        If Button15.BackColor = Color.DarkRed Then
            Button15.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button15.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 15)
        Else
            Button15.BackColor = Color.DarkRed
            Button15.ForeColor = Color.White
            UpdateCollection("add", 15)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        If Button16.BackColor = Color.DarkRed Then
            Button16.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button16.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 16)
        Else
            Button16.BackColor = Color.DarkRed
            Button16.ForeColor = Color.White
            UpdateCollection("add", 16)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        If Button17.BackColor = Color.DarkRed Then
            Button17.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button17.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 17)
        Else
            Button17.BackColor = Color.DarkRed
            Button17.ForeColor = Color.White
            UpdateCollection("add", 17)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        If Button18.BackColor = Color.DarkRed Then
            Button18.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button18.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 18)
        Else
            Button18.BackColor = Color.DarkRed
            Button18.ForeColor = Color.White
            UpdateCollection("add", 18)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        If Button19.BackColor = Color.DarkRed Then
            Button19.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button19.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 19)
        Else
            Button19.BackColor = Color.DarkRed
            Button19.ForeColor = Color.White
            UpdateCollection("add", 19)
            btnClear.Enabled = True
        End If
    End Sub
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        If Button20.BackColor = Color.DarkRed Then
            Button20.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button20.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 20)
        Else
            Button20.BackColor = Color.DarkRed
            Button20.ForeColor = Color.White
            UpdateCollection("add", 20)
            btnClear.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' 21 is the highest value on the pad, so every entry is a dash-joined list of distinct numbers
    ''' from 1 to 21.
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        If Button21.BackColor = Color.DarkRed Then
            Button21.BackColor = Color.FromKnownColor(KnownColor.ButtonFace)
            Button21.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            UpdateCollection("drop", 21)
        Else
            Button21.BackColor = Color.DarkRed
            Button21.ForeColor = Color.White
            UpdateCollection("add", 21)
            btnClear.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns the selected sequence into a dash-joined string. In setup mode the string is stored as
    ''' the new PIN; otherwise it is compared with the decrypted stored PIN. The vault forms are
    ''' opened only on success.
    ''' </summary>
    Private Sub btnLogin_Click(sender As System.Object, e As System.EventArgs) Handles btnLogin.Click
        Dim intPIN As Integer
        Dim strIncomingPIN As String = ""
        Dim strResults As String = ""
        ' Since a button can be in the sequence only once, a valid entry holds between 8 and 21
        ' distinct numbers. Fewer than eight resets the pad and re-runs SetupForm.
        If colPINSequence.Count < 8 Then
            MsgBox("8 or more numbers are required for a valid PIN.")
            SetupForm(True)
            Exit Sub
        End If
        ' For selections 3, 1, 12, 5, 9, 20, 7, 2 the loop builds "3-1-12-5-9-20-7-2-", and the
        ' next step cuts the final dash. Selection order is kept, so the same numbers picked in
        ' another order give a different string.
        For Each intPIN In colPINSequence
            strIncomingPIN = strIncomingPIN & intPIN & "-"
        Next
        ' Every path after this point either hides the form, ends the application or calls
        ' SetupForm, which creates a new collection before the pad is used again.
        colPINSequence = Nothing
        strIncomingPIN = Strings.Left(strIncomingPIN, strIncomingPIN.Length - 1)
        If bPINSetupMode = True Then
            'PIN setup
            strResults = ResetPIN(strIncomingPIN)
            If strResults = "OK" Then
                MsgBox("The PIN was set successfully.")
                bPINSetupMode = False
                Me.Text = "Identity Vault - Enter PIN"
                btnLogin.Text = "Login"
                btnClear.Enabled = False
                ' After a successful Set, the form leaves setup mode and opens the identity
                ' manager directly, without asking for the new PIN again.
                Me.Hide()

                frmIdentityManager.Visible = True
                ' LoadAccountTypes fills the account type list, and its first entry is selected
                ' only if the list has any.
                frmIdentityManager.LoadAccountTypes()
                If frmIdentityManager.cboAccountType.Items.Count > 0 Then
                    frmIdentityManager.cboAccountType.SelectedItem = frmIdentityManager.cboAccountType.Items(0)
                End If

                'Update fields and labels on the interface
                Select Case strPaidStatus
                    ' strPaidStatus was set by SynchPaidStatus during the last SetupForm. PAID
                    ' hides both purchase-related buttons, DEMO shows the days left from
                    ' strTimeToExpiration, and any other value blanks the label.
                    Case "PAID"
                        'Paid version. Remove update info.
                        frmIdentityManager.btnPurchase.Visible = False
                        frmIdentityManager.btnRecheckSubscription.Visible = False
                        frmIdentityManager.lblActivationStatus.Text = "PAID Version"
                    Case "DEMO"
                        'Demo version. Make Purchase Available; add time remaining to label
                        frmIdentityManager.lblActivationStatus.Text = "Trial Mode: " & strTimeToExpiration & " days remaining."
                        frmIdentityManager.btnPurchase.Text = "Click Here To Purchase"
                    Case Else

                        frmIdentityManager.lblActivationStatus.Text = ""

                End Select

                Me.Hide()
                If frmIdentityManager.cboAccountType.Items.Count = 0 Then
                    ' With no account types yet, a tooltip pointing at the add button is shown for
                    ' 1500 milliseconds.
                    frmIdentityManager.ToolTip1.Show("Click Here To Add Accounts!", frmIdentityManager.btnAddIdentity, 1500)
                    frmIdentityManager.ToolTip1.Active = True
                End If

            Else
                'PIN change failed
                MsgBox("A critical error has occurred (120 - PIN Reset). " & vbCrLf & vbCrLf & "Please send this message to support@samplesoft.example and ask for help to solve it.", , "CRITICAL ERROR 120")
                Application.Exit()

            End If
        Else
            'PIN login
            strResults = Decrypt(strPIN) 'decrypt DB to real PIN.
            ' The stored PIN is decrypted with the same key ResetPIN used to encrypt it and is
            ' then compared as text. "1-2-3-4-5-6-7-8" succeeds only against exactly that string,
            ' so "2-1-3-4-5-6-7-8" fails.
            If strIncomingPIN = strResults Then
                'PIN login success
                frmIdentityManager.Visible = True
                Me.Hide()
                frmIdentityManager.LoadAccountTypes()
                If frmIdentityManager.cboAccountType.Items.Count > 0 Then
                    frmIdentityManager.cboAccountType.SelectedItem = frmIdentityManager.cboAccountType.Items(0)
                End If

                'Update fields and labels on the interface
                Select Case strPaidStatus
                    Case "PAID"
                        'Paid version. Remove update info.
                        frmIdentityManager.btnPurchase.Visible = False
                        frmIdentityManager.btnRecheckSubscription.Visible = False
                        frmIdentityManager.lblActivationStatus.Text = "PAID Version"
                    Case "DEMO"
                        'Demo version. Make Purchase Available; add time remaining to label
                        frmIdentityManager.lblActivationStatus.Text = "Trial Mode: " & strTimeToExpiration & " days remaining."
                        frmIdentityManager.btnPurchase.Text = "Click Here To Purchase"
                    Case Else
                        'skip due to no status
                        frmIdentityManager.lblActivationStatus.Text = ""
                End Select
                'End of interface updates

                If frmIdentityManager.cboAccountType.Items.Count = 0 Then
                    'Display Tooltip message to add account
                    frmIdentityManager.ToolTip1.SetToolTip(frmIdentityManager.btnAddIdentity, "Click Here To Add Accounts!")
                    ' Here the hint is also attached as the button's hover tooltip, as well as
                    ' shown once for 1500 milliseconds.
                    frmIdentityManager.ToolTip1.Show("Click Here To Add Accounts!", frmIdentityManager.btnAddIdentity, 1500)
                    frmIdentityManager.ToolTip1.Active = True
                End If
            Else
                'PIN login failed
                MsgBox("Login Failed.")
                ' A failed entry resets the pad through SetupForm, which also repeats the server
                ' synchronization. This form keeps no count of attempts.
                SetupForm(True)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Keeps colPINSequence in step with the button colours. "add" appends the value. "drop" walks
    ''' the 1-based collection, counting positions, and removes the first entry equal to the value.
    ''' For example, with 5, 9, 2 and a drop of 9, the match is at position 2, and Remove(2) leaves
    ''' 5, 2. Any other operation word does nothing, and so does dropping a value that is not
    ''' present.
    ''' </summary>
    Private Sub UpdateCollection(strOp As String, intValue As Integer)
        Dim intIndex As Integer = 1
        Dim intButton As Integer

        Select Case strOp
            Case "add"
                colPINSequence.Add(intValue)

            Case "drop"
                For Each intButton In colPINSequence
                    If intButton = intValue Then
                        ' Leaving right after Remove stops the For Each from going on over a
                        ' collection that has just changed.
                        colPINSequence.Remove(intIndex)
                        Exit Sub
                    End If
                    intIndex = intIndex + 1
                Next
        End Select
    End Sub
    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        ' In a PIN change session, the open vault is shown again and the stored PIN is left as it
        ' was, since only a successful Set in ResetPIN writes a new one. Clearing bInValidSession
        ' and restoring the Exit caption means the next plain use of this form ends the
        ' application.
        If bInValidSession = True Then
            'we are not exiting but canceling the PIN change program
            'the reset button should not appear here while we are at it
            frmIdentityManager.Visible = True
            frmIdentityManager.Activate()
            bInValidSession = False
            btnExit.Text = "Exit"
            Me.Visible = False
        Else
            'terminate application altogether
            Application.Exit()
        End If

    End Sub
    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        ' bInValidSession is tested first because ChangePIN sets both flags, and in that case the
        ' change-PIN text is the one wanted.
        If bInValidSession = True Then
            MsgBox("To change your PIN, enter a new PIN using the PIN Pad. Then click the ""Set"" button." & vbCrLf & vbCrLf & _
               "Remember: The exact order in which you press the buttons is saved along with the numbers you select. So when you login, you must press the buttons in the exact same order that you pressed them here." & _
               vbCrLf & vbCrLf & "Make sure you remember the sequence! If you forget your PIN, you will not be able to access your vault!", , "Identity Vault PIN Pad - Help")


        ElseIf bPINSetupMode = True Then
            MsgBox("To setup your PIN, simply select 8 or more numbers on the PIN Pad, and then click the ""Set"" button." & vbCrLf & vbCrLf & _
               "Remember: The exact order in which you press the buttons is saved along with the numbers you select. So when you login, you must press the buttons in the exact same order that you pressed them here." & _
               vbCrLf & vbCrLf & "Make sure you remember the sequence! If you forget your PIN, you will not be able to access your vault!", , "Identity Vault PIN Pad - Help")
        Else
            MsgBox("To login to your Identity Vault, select the buttons on the PIN Pad that correspond to your PIN. Your PIN consists of at least 8 or more numbers." & vbCrLf & vbCrLf & _
               "Remember: The buttons corresponding to your PIN must be pressed IN THE EXACT SEQUENCE (the exact same order that you pressed them when you selected your PIN)." _
               , , "Identity Vault PIN Pad - Help")
        End If
    End Sub
    ''' <summary>
    ''' Starts a PIN change from an open vault. Both flags are set before SetupForm, so its setup
    ''' branch renames Login to Set and Exit to Cancel. The stored PIN stays unchanged until Set
    ''' succeeds.
    ''' </summary>
    Friend Sub ChangePIN()
        'SubRoutine to start the change PIN process.
        btnLogin.Text = "Set"
        bPINSetupMode = True
        bInValidSession = True

        'Disable current PIN. If exit, revert to current in database unchanged.
        SetupForm(True)
    End Sub
    ''' <summary>
    ''' Encrypt and Decrypt hand the text to Symmetric with the shared RSAKey. The value written to
    ''' the logins table can be checked at login only while both use that same key.
    ''' </summary>
    Private Function Encrypt(ByVal StringToEncrypt As String) As String
        Dim objSym As New Symmetric
        Return objSym.EncodeSYM(StringToEncrypt, RSAKey)
    End Function
    Private Function Decrypt(ByVal StringToDecrypt As String) As String
        Dim objSym As New Symmetric
        Return objSym.DecodeSYM(StringToDecrypt, RSAKey)
    End Function

    ''' <summary>
    ''' Writes the encrypted PIN into the logins table, creating the database or the table first if
    ''' needed, and replaces the shared strPIN. It returns "OK", "OK" followed by numbered error
    ''' lines, or text starting "ERROR 200" or "ERROR 210" when the database check fails.
    ''' btnLogin_Click treats anything other than "OK" as a failure.
    ''' </summary>
    Private Function ResetPIN(strUnencryptedPIN As String) As String

        Dim strStatus As String
        Dim strResults As String

        strResults = "OK"
        Dim strInsertion As String = ""
        Dim colLogins As Collection

        Dim objIDVS As New IDVServices

        ' Unlike the startup check, CheckDB is called with True here, and a "COPIED" reply is also
        ' accepted as ready.
        strStatus = objIDVS.CheckDB(True)
        Select Case strStatus
            Case "FOUND"
                'Everything is in place so far! Proceed with next task
            Case "COPIED"
                'Nothing to do here.
            Case "CREATED"
                'Nothing to do here - fresh DB created. Moving on.
            Case "ERROR"
                ' A database error replaces "OK", but the table steps below still run. The caller
                ' therefore sees a failure even if the PIN row is then written.
                strResults = "ERROR 200:" & objIDVS.Status
                'Continue as nothing happened (2.0 revision removed EULA checking from the startup)
            Case Else
                strResults = "ERROR 210:" & strStatus
                'Continue as nothing happened (2.0 revision removed EULA checking from the startup)
        End Select

        'Check if the Logins table exists
        strStatus = objIDVS.CheckTable(strLoginsTableName)
        Select Case strStatus.ToUpper()
            Case "FOUND"
                'Change PIN. PIN found on table. Update it.
                colLogins = objIDVS.GetDistinctRows(strLoginsTableName, "PIN")
                ' When the table already has rows, those with R_ID of 0 or more are deleted first,
                ' so an earlier PIN row is not left next to the new one.
                If colLogins.Count > 0 Then
                    objIDVS.DeleteRecord(strLoginsTableName, "R_ID >= 0")
                    'Change existing PIN for new one.. we've deleted the record so we can work with a fresh table for the new PIN.
                    'Update the PIN property of the main application so we can use it app-wide. It's the new one. The old one is history.
                    strPIN = Encrypt(strUnencryptedPIN)
                    strInsertion = "INSERT INTO " & strLoginsTableName & "([PIN]) VALUES ('" & strPIN & "');"
                    Try
                        objIDVS.InsertRecord(strInsertion) 'Write Encrypted PIN to Logins Table.
                        ' A status other than SUCCESS, or an exception, adds a numbered line to
                        ' the result instead of stopping the method. The caller learns of it only
                        ' through the returned text.
                        If objIDVS.Status.ToUpper() <> "SUCCESS" Then
                            strResults = strResults & vbCrLf & vbCrLf & "Error 220: " & objIDVS.Status
                        End If
                    Catch ex As Exception
                        strResults = strResults & vbCrLf & vbCrLf & "Error 230: " & ex.ToString
                    End Try

                Else
                    'Setup New PIN in an EMPTY PIN Table
                    'This is actually just saving a new PIN
                    strPIN = Encrypt(strUnencryptedPIN) 'save encrypted PIN to new loginstable
                    ' An empty table takes the same insert without the delete step. Only the error
                    ' numbers differ, which shows which branch failed.
                    strInsertion = "INSERT INTO " & strLoginsTableName & "([PIN]) VALUES ('" & strPIN & "');"
                    Try
                        objIDVS.InsertRecord(strInsertion) 'Write Encrypted PIN to Logins Table.
                        If objIDVS.Status.ToUpper() <> "SUCCESS" Then
                            strResults = strResults & vbCrLf & vbCrLf & "Error 240: " & objIDVS.Status
                        End If
                    Catch ex As Exception
                        strResults = strResults & vbCrLf & vbCrLf & "Error 250: " & ex.ToString
                    End Try

                End If
            Case "NONE"
                'Create Logins Table since it apparently doesn't exist as one of the application defaults
                strStatus = objIDVS.NewTable(strLoginsTableName, strLoginsTableFieldlist)
                Select Case strStatus.ToUpper()
                    Case "SUCCESS"
                        'Even though the table was just created, the insert method of new PIN will update it.
                        'So all we have to do here is prep the form for a new PIN.
                        strPIN = Encrypt(strUnencryptedPIN) 'save encrypted PIN to new loginstable
                        strInsertion = "INSERT INTO " & strLoginsTableName & "([PIN]) VALUES ('" & strPIN & "');"
                        Try
                            objIDVS.InsertRecord(strInsertion) 'Write Encrypted PIN to Logins Table.
                            If objIDVS.Status.ToUpper() <> "SUCCESS" Then
                                strResults = strResults & vbCrLf & vbCrLf & "Error 260: " & objIDVS.Status
                            End If
                        Catch ex As Exception
                            strResults = strResults & vbCrLf & vbCrLf & "Error 270: " & ex.ToString
                        End Try
                    Case Else
                        ' If the table cannot be created, no PIN is written and the reply is added
                        ' to the result.
                        strResults = strResults & vbCrLf & vbCrLf & "Error 280: " & strStatus
                End Select

            Case Else

                ' Any other table check reply is added as an error, and no PIN is written.
                strResults = strResults & vbCrLf & vbCrLf & "Error 290: " & strStatus
        End Select
        objIDVS = Nothing
        Return strResults
    End Function

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        ' Clear resets the pad through SetupForm, which also repeats the server synchronization.
        SetupForm(True)

    End Sub
End Class
