' Lets the user start a purchase: clicking the button gets a machine identifier, encrypts it,
' opens the purchase page with it as the query string, and then quits the application. The
' identifier is the hardware UUID when one is reported; for the all-F, all-zero or empty values it
' falls back to a GUID kept in a local database table, creating the database, table and GUID on
' first use. Failures come back as text starting with an error code instead of as an exception.
Imports System.Management

Public Class frmPurchase
    Public strUUID As String
    ''' <summary>
    ''' Closing this form ends the whole application, not just this window.
    ''' </summary>
    Private Sub frmPurchase_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub
    Private Sub frmPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            ' The busy cursor shows while the browser is launched; any exception here is
            ' swallowed, and the application exits either way.
            Me.Cursor = Cursors.AppStarting
            Dim MachineID As String
            Dim sUUID As String = ""
            Dim wappURL As String = ""
            sUUID = GetUUID()
            MachineID = Encrypt(GetUUID)
            wappURL = "http://www.vendor.example/idv_purchase.aspx?" & MachineID
            System.Diagnostics.Process.Start(wappURL)
        Catch ex As Exception

        End Try
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Encodes with the symmetric encoder and the shared rsaKey; the result is appended as is after
    ''' the "?" of the purchase URL.
    ''' </summary>
    Private Function Encrypt(ByVal StringToEncrypt As String) As String
        Dim ASym As New IdentityVault.Agent.Symmetric
        Dim strEncryptedString As String
        strEncryptedString = ASym.EncodeSYM(StringToEncrypt, rsaKey)
        Return strEncryptedString
    End Function
    Private Function GetUUID() As String
        Dim sUUID As String = ""
        Dim myLocalDBGUID As String = ""
        Dim mSystemUUID As New IdentityVault.UniqueMachineID
        Try
            mSystemUUID.GetSystemUUID() 'gather UUID
            sUUID = mSystemUUID.SystemUUID
            ' These three values are treated as no usable hardware UUID, so the GUID stored in the
            ' local database is used instead.
            Select Case sUUID
                Case "FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF"
                    myLocalDBGUID = CheckDBForGUID()
                Case "00000000-0000-0000-0000-000000000000"
                    myLocalDBGUID = CheckDBForGUID()
                Case ""
                    myLocalDBGUID = CheckDBForGUID()
                Case Else
                    myLocalDBGUID = sUUID
            End Select
        Catch ex As Exception
            ' An exception becomes the returned text, so the caller always receives a string.
            myLocalDBGUID = "ERROR 2343: " & ex.ToString
        End Try
        mSystemUUID = Nothing
        Return myLocalDBGUID
    End Function

    Private Function CheckDBForGUID() As String
        Dim myLocalDBGUID As String = ""
        Dim wa_DBGUID As String = ""
        Dim MyIDV As IDVServices
        MyIDV = New IDVServices
        Dim strMydbcmd As String = ""
        Dim myResult As String = ""

        '  open local database. Create if it doesn't exist.
        myResult = MyIDV.CheckDB(False)
        ' Only FOUND and CREATED fall through to the table check; every other reply returns early
        ' with an error code and the database status.
        Select Case myResult
            Case "FOUND"
                'continue

            Case "CREATED"
                'continue

            Case "NOT FOUND"
                Return "ERROR 580:" & MyIDV.Status

            Case "ERROR"
                Return "ERROR 590:" & MyIDV.Status

            Case Else
                Return "ERROR 591:" & myResult
        End Select
        '==============================================
        myResult = MyIDV.CheckTable(strGUIDTableName)
        Select Case myResult.ToUpper
            Case "FOUND"
                MyIDV.GetMGUID()
                wa_DBGUID = MyIDV.Status
                ' A hyphenated GUID is 36 characters (32 hex digits in groups of 8-4-4-4-12 plus
                ' four hyphens), so any other length is treated as an error message.
                If wa_DBGUID.Length() <> 36 Then
                    myLocalDBGUID = "ERROR 2212: " & wa_DBGUID
                Else
                    myLocalDBGUID = wa_DBGUID
                End If
            ' NONE means the table is missing, so it is created and seeded with one new GUID;
            ' later calls then take the FOUND branch.
            Case "NONE"
                myResult = MyIDV.NewTable(strGUIDTableName, strGUIDTableFieldlist)
                Select Case myResult.ToUpper
                    Case "SUCCESS"
                        ' Guid.ToString gives the 36-character form without braces, so the Replace
                        ' and Trim calls leave it unchanged and it passes the length check on
                        ' later reads.
                        Dim encoded As System.Guid = System.Guid.NewGuid()
                        myLocalDBGUID = encoded.ToString
                        myLocalDBGUID = Replace(myLocalDBGUID, "{", "")
                        myLocalDBGUID = Replace(myLocalDBGUID, "}", "")
                        myLocalDBGUID = Trim(myLocalDBGUID)
                        strMydbcmd = "INSERT INTO " & strGUIDTableName & "([MGUID]) VALUES ('" & myLocalDBGUID & "');"
                        Try
                            MyIDV.InsertRecord(strMydbcmd)
                            ' The insert reports its outcome through Status rather than a return
                            ' value; only SUCCESS keeps the new GUID.
                            Select Case MyIDV.Status.ToString.ToUpper

                                Case "SUCCESS"
                                    myLocalDBGUID = myLocalDBGUID
                                Case Else
                                    myLocalDBGUID = "Error 110: " & MyIDV.Status.ToString
                            End Select
                        Catch ex As Exception
                            myLocalDBGUID = "Error 115: " & ex.ToString
                        End Try

                    Case Else
                        myLocalDBGUID = "ERROR 1280"
                End Select
            Case Else
                myLocalDBGUID = "Error 85: " & myResult
        End Select
        MyIDV = Nothing
        '  Finished.
        Return myLocalDBGUID
    End Function
End Class
