Imports System.Collections.Concurrent
Imports System.Reflection

'Drives the program's own default form instances the way a user would
Friend Module Gui
    Friend ReadOnly PIN As Integer() = {3, 1, 4, 15, 9, 2, 6, 5}

    Friend Function Forms() As IdentityVault.My.MyProject.MyForms
        Return IdentityVault.My.MyProject.Forms
    End Function

    'Runs the action; each message box it shows is closed and its text returned
    Friend Function Messages(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    'The first form of the test run refuses the close that Application.Exit asks of every form and notes that
    'the program asked to end: the test run goes on, with no quit left in its message queue
    Friend ExitRequested As Boolean
    Private ReadOnly ExitWatch As Form = WatchForExit()

    Private Function WatchForExit() As Form
        Dim objWatch As New Form With {.ShowInTaskbar = False}
        AddHandler objWatch.FormClosing, Sub(sender, e)
                                             If e.CloseReason = CloseReason.ApplicationExitCall Then
                                                 e.Cancel = True
                                                 ExitRequested = True
                                             End If
                                         End Sub
        objWatch.Show()
        objWatch.Hide()
        Return objWatch
    End Function

    'Closes the program's forms, so the next Show is a new run
    Friend Sub Restart()
        'Paint and hide the windows while they live: Mono repaints a disposed window forever
        Settle()
        For Each objForm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot ExitWatch).ToList()
            objForm.Hide()
        Next
        Settle()
        Forms.frmPIN = Nothing
        Forms.frmEULA = Nothing
        Forms.frmIdentityManager = Nothing
        Forms.frmAddIdentity = Nothing
        Forms.frmEditView = Nothing
        Forms.frmPurchase = Nothing
        Settle()
        IdentityVault.strPIN = ""
        ExitRequested = False
    End Sub

    'Lets pending window messages run, as the program's message loop would
    Friend Sub Settle()
        For intTry As Integer = 1 To 10
            Try
                Application.DoEvents()
                Exit Sub
            Catch ex As ObjectDisposedException
                'Mono still delivers window events to forms that were disposed
            End Try
        Next
    End Sub

    Friend Function VaultFolder() As String
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Identity Vault")
    End Function

    Friend Sub RemoveVault()
        Restart()
        If IO.Directory.Exists(VaultFolder()) Then IO.Directory.Delete(VaultFolder(), True)
    End Sub

    Friend Sub FirstRun()
        RemoveVault()
        Forms.frmPIN.Show()
    End Sub

    Friend Sub PressPIN(ByVal buttons As IEnumerable(Of Integer))
        For Each intButton As Integer In buttons
            CType(Forms.frmPIN.Controls.Find("Button" & intButton, True)(0), Button).PerformClick()
        Next
    End Sub

    'First run through the licence agreement and the PIN set-up, up to the vault window
    Friend Sub OpenNewVault()
        FirstRun()
        Forms.frmEULA.btnAgree.PerformClick()
        PressPIN(PIN)
        Assert.Equal({"The PIN was set successfully."}, Messages(AddressOf Forms.frmPIN.btnLogin.PerformClick))
    End Sub

    Friend Sub AddIdentity(ByVal strAccountType As String, ByVal strUID As String, ByVal strPassword As String, Optional ByVal strURL As String = "", Optional ByVal strNotes As String = "", Optional ByVal strAddress As String = "")
        Forms.frmIdentityManager.btnAddIdentity.PerformClick()
        With Forms.frmAddIdentity
            .cboAccountType.Text = strAccountType
            .txtUID.Text = strUID
            .txtPassword.Text = strPassword
            .txtURL.Text = strURL
            .txtNotes.Text = strNotes
            .txtAddress.Text = strAddress
            .btnSave.PerformClick()
        End With
    End Sub

    'The stored fields of one identity, as the vault file holds them
    Friend Function StoredIdentity(ByVal strAccountType As String, ByVal strUID As String) As Dictionary(Of String, String)
        Dim objService As New IdentityVault.IDVServices
        Dim intR_ID As Integer = objService.GetR_ID("Identities", "AccountType='" & strAccountType & "' AND UID='" & strUID & "'")
        If intR_ID = 0 Then Return Nothing
        Dim strFields As String() = {"AccountType", "UID", "Password", "URL", "Notes", "Address"}
        Dim colValues As Collection = objService.GetRecordFields("Identities", strFields, intR_ID)
        Return strFields.Select(Function(f, i) New KeyValuePair(Of String, String)(f, CStr(colValues(i + 1)))).ToDictionary(Function(p) p.Key, Function(p) p.Value)
    End Function

    Friend Function Decrypt(ByVal strText As String) As String
        Return New IdentityVault.Agent.Symmetric().DecodeSYM(strText, IdentityVault.RSAKey)
    End Function
End Module

'The licence service stand-in from stubs/, run for the tests as its own process; it records what it prints
Public Class LicenceServiceFixture
    Implements IDisposable

    Private ReadOnly objProcess As Process
    Friend ReadOnly Lines As New ConcurrentQueue(Of String)

    Public Sub New()
        Dim objStart As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicenceService.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        objProcess = Process.Start(objStart)
        AddHandler objProcess.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing Then Lines.Enqueue(e.Data)
        objProcess.BeginOutputReadLine()
        For intTry As Integer = 1 To 100
            If Lines.Any(Function(l) l.Contains("listening")) Then Exit For
            Threading.Thread.Sleep(50)
        Next
    End Sub

    'The arguments of the last call of this operation since Clear, by name
    Friend Function LastCall(ByVal strOperation As String) As Dictionary(Of String, String)
        Dim strLine As String = Nothing
        For intTry As Integer = 1 To 40
            strLine = Lines.LastOrDefault(Function(l) l.StartsWith(strOperation & vbTab))
            If strLine IsNot Nothing Then Exit For
            Threading.Thread.Sleep(50)
        Next
        If strLine Is Nothing Then Return Nothing
        Return strLine.Split(vbTab(0)).Skip(1).Select(Function(a) a.Split({"="c}, 2)).ToDictionary(Function(a) a(0), Function(a) a(1))
    End Function

    Friend Sub Clear()
        Dim strLine As String = Nothing
        While Lines.TryDequeue(strLine)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        objProcess.Kill()
        objProcess.Dispose()
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of LicenceServiceFixture)
End Class
