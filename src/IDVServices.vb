Imports System.Data.SqlServerCe, System
Imports IdentityVault.modGlobals
''' <summary>
''' Every database operation for the one SQL Server Compact file under the user's Documents folder
''' goes through this class. Each method builds a fresh connection from strConn plus the text Getcon
''' derives from xConn, runs one command and closes the connection in its Finally block. Results
''' come back through strStatus (read via Status), through a return string, or both. Because one
''' call's result replaces the last, callers read Status straight after the call that set it.
''' </summary>
Friend Class IDVServices

    ''' <summary>
    ''' Encoded text that Getcon passes through PropDecrypt twice; every method appends the result
    ''' to strConn before opening a connection.
    ''' </summary>
    Private xConn As String = "Uveeoh2y|9x]]#N}}K}I1K9N]?&UM2emeC&ZMGE2mCu&q%Vh|.2EM"
    ''' <summary>
    ''' Ends with a semicolon so the text Getcon returns can be appended as further connection
    ''' settings; the file named here must match strFullPath, which CheckDatabase tests for
    ''' existence.
    ''' </summary>
    Private strConn As String = "Data Source = " & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Identity Vault\idv.sdf;"
    Private strFullPath As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Identity Vault\idv.sdf"
    Private strDataDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Identity Vault"
    ''' <summary>
    ''' Shared result slot; calls on the same instance overwrite each other's value, and most
    ''' methods clear it on entry.
    ''' </summary>
    Private strStatus As String = ""

    Public ReadOnly Property Status() As String
        Get
            Return strStatus
        End Get
    End Property

    ''' <summary>
    ''' Puts the PIN of the first row of logins into strStatus as stored, leaves it empty when the
    ''' table has no rows, and writes "ERROR: " plus the exception text on failure, so callers must
    ''' check for that prefix.
    ''' </summary>
    Friend Sub GetEncryptedPIN()
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        theSQL = "select PIN from logins"

        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            ' Only the first row is read; a NULL or non-text value makes GetString throw, which
            ' lands in the catch and yields the ERROR status.
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                dataReader.Read()
                strStatus = dataReader.GetString(0)
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = "ERROR: " & ex.ToString
        Finally
            ' Runs on success and failure alike, so the database file is released even when the
            ' query throws.
            MyConnection.Close()
            MyConnection = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Reads the MGUID column of the table named by strGUIDTableName from modGlobals;
    ''' CheckDBForGUID accepts the result only if it is exactly 36 characters.
    ''' </summary>
    Friend Sub GetMGUID()
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String
        Dim strColumnValue As String = ""

        theSQL = "select MGUID from " & strGUIDTableName

        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                dataReader.Read()
                ' Upper-cased so the value has the same case as the GUIDs GetUUID returns from
                ' other paths.
                strStatus = dataReader.GetString(0).ToUpper
            Else
                strStatus = ""
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = "ERROR: " & ex.ToString
        Finally
            MyConnection.Close()
            MyConnection = Nothing
        End Try

    End Sub

    'Uses ACL Notation
    Friend Sub InsertRecord(ByVal strInsertSQL As String)
        'strInsertSQL will be an 'insert' command

        Dim te As String = Getcon(xConn)
        ' The caller supplies the complete statement text, which is executed as given.
        Dim connString As String = strConn & te

        ' The connection is created inline and owned by the command, so later steps reach it only
        ' through MyCommand.Connection.
        Dim MyCommand As SqlCeCommand = New SqlCeCommand(strInsertSQL, New SqlCeConnection(connString))

        strStatus = ""

        Try
            MyCommand.Connection.Open()
            MyCommand.ExecuteNonQuery()
            ' Set once ExecuteNonQuery returns, whatever number of rows it reports.
            strStatus = "SUCCESS"
        Catch ex As Exception
            MyCommand.Connection.Close()
            ' The "ERR_ExecuteInsert: " prefix is what CheckDBForGUID passes back inside its
            ' "Error 110: " result.
            strStatus = "ERR_ExecuteInsert: " & ex.ToString()
        Finally
            MyCommand.Connection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' strNameValuePairs must already be a complete SET list with quoted values, for example
    ''' "A='x', B='y'", because it is pasted into the statement.
    ''' </summary>
    Friend Sub UpdateRecordWithNewUID(ByVal strTableName As String, ByVal strNameValuePairs As String, ByVal intR_ID As Integer)
        strStatus = ""

        Dim xSql As String
        Dim te As String = Getcon(xConn)
        Dim connString As String = strConn & te

        ' Example: table "T", pairs "A='1'", id 7 gives "Update T Set A='1' where R_ID='7'".
        xSql = "Update " & strTableName & " Set " & strNameValuePairs & " where R_ID='" & intR_ID & "'"

        Dim MyCommand As SqlCeCommand = New SqlCeCommand(xSql, New SqlCeConnection(connString))

        Try
            MyCommand.Connection.Open()
            MyCommand.ExecuteNonQuery()
            ' Reported even when no row matched; only DeleteRecord and UpdateRecordFields test the
            ' affected count.
            strStatus = "SUCCESS"
        Catch ex As Exception
            ' Raw exception text with no prefix, so callers have to test for "SUCCESS" rather than
            ' for an error marker.
            strStatus = ex.ToString
        Finally
            MyCommand.Connection.Close()
            MyCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' strWhere is the condition without the WHERE keyword, e.g. "R_ID=3".
    ''' </summary>
    Friend Sub UpdateRecord(ByVal strTableName As String, ByVal strNameValuePairs As String, ByVal strWhere As String)
        strStatus = ""

        Dim te As String = Getcon(xConn)
        Dim connString As String = strConn & te
        ' Example: ("T", "A='1'", "R_ID=3") gives "Update T Set A='1' where R_ID=3".
        Dim MyCommand As SqlCeCommand = New SqlCeCommand("Update " & strTableName & " Set " & strNameValuePairs & " where " & strWhere, New SqlCeConnection(connString))

        Try
            MyCommand.Connection.Open()
            MyCommand.ExecuteNonQuery()
            strStatus = "SUCCESS"
        Catch ex As Exception
            strStatus = ex.ToString
        Finally
            MyCommand.Connection.Close()
            MyCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' strWhere is pasted after "where", so it must be a complete condition such as "R_ID=5".
    ''' </summary>
    Friend Sub DeleteRecord(ByVal strTableName As String, ByVal strWhere As String)

        Dim intCount As Integer = 0
        Dim connString As String
        Dim te As String
        strStatus = ""

        te = Getcon(xConn)

        connString = strConn & te

        Dim MyCommand As SqlCeCommand = New SqlCeCommand("Delete from " & strTableName & " where " & strWhere, New SqlCeConnection(connString))

        Try

            MyCommand.Connection.Open()
            ' ExecuteNonQuery returns the number of rows deleted, which drives the status choice
            ' below.
            intCount = MyCommand.ExecuteNonQuery()

            ' Zero rows gives "Record Not Found" rather than an error, so callers can tell a
            ' missing row from a failed command.
            If intCount > 0 Then
                strStatus = "SUCCESS"
            Else
                strStatus = "Record Not Found"
            End If

        Catch ex As Exception
            strStatus = ex.ToString
        Finally
            MyCommand.Connection.Close()
            MyCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The return value is only "SUCCESS" or "ERROR"; the reason for an error is left in strStatus.
    ''' </summary>
    Friend Function NewTable(ByVal strTableName As String, ByVal strFieldList As String) As String
        strStatus = ""

        Dim MyCommand As SqlCeCommand
        Dim connString As String
        Dim strCreate As String
        Dim strE As String = ""

        Dim te As String = Getcon(xConn)
        connString = strConn & te


        Dim connection As SqlCeConnection = New SqlCeConnection(connString)


        Dim blnFlag As Boolean = False
        ' Example: ("T", "A nvarchar(36)") gives "CREATE TABLE T(A nvarchar(36))".
        strCreate = "CREATE TABLE " & strTableName & "(" & strFieldList & ")"

        MyCommand = New SqlCeCommand(strCreate, connection)

        Try
            connection.Open()
            ' The integer from ExecuteNonQuery is converted to Boolean, so any nonzero value
            ' counts as created and only zero takes the failure branch.
            blnFlag = MyCommand.ExecuteNonQuery()
            If blnFlag Then
                ' On success strStatus stays empty, as cleared at entry.
                strE = "SUCCESS"
            Else
                strStatus = "ERR_NewTable: SQL Returned FALSE - Table was not created."
                strE = "ERROR"
            End If
        Catch ex As Exception
            strStatus = "ERR_NewTable: " & ex.ToString
            strE = "ERROR"
        Finally
            connection.Close()
        End Try

        Return strE

    End Function

    ''' <summary>
    ''' Returns "FOUND", "NONE" or "ERROR: " plus the exception text; strStatus is only cleared.
    ''' </summary>
    Friend Function CheckTable(ByVal strTableName As String) As String
        strStatus = ""

        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim connString, strSQL As String
        Dim strRet As String = ""

        strSQL = "SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME=@TableName;"

        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(strSQL, MyConnection)
        ' The name is passed as a parameter; If(...) turns a Nothing name into an empty string, so
        ' the parameter never gets a null value.
        MyCommand.Parameters.AddWithValue("@TableName", If(strTableName, ""))

        Try

            MyConnection.Open()
            ' COUNT(*) is converted to Integer; any count above zero means a table with that name
            ' exists.
            Dim Count As Integer = CInt(MyCommand.ExecuteScalar())
            If Count > 0 Then
                strRet = "FOUND"
            Else
                strRet = "NONE"
            End If

        Catch ex As Exception
            strRet = "ERROR: " & ex.ToString
        Finally
            MyConnection.Close()

        End Try

        Return strRet

    End Function

    ''' <summary>
    ''' Every outcome, including exception text, goes into the return value; strStatus is only
    ''' cleared.
    ''' </summary>
    Friend Function DropTable(ByVal strTableName As String) As String
        'Drops the given database table
        strStatus = ""

        Dim MyCommand As SqlCeCommand
        Dim connString As String
        Dim strDrop As String
        Dim strE As String = ""

        Dim te As String = Getcon(xConn)
        connString = strConn & te

        Dim connection As SqlCeConnection = New SqlCeConnection(connString)

        Dim blnFlag As Boolean = False
        strDrop = "DROP TABLE " & strTableName
        MyCommand = New SqlCeCommand(strDrop, connection)

        Try
            connection.Open()
            ' Same integer-to-Boolean test as NewTable: zero is reported as not dropped.
            blnFlag = MyCommand.ExecuteNonQuery()
            If blnFlag Then
                strE = "SUCCESS"
            Else
                strE = "ERR_DropTable: SQL Returned FALSE - Table was not dropped."
            End If
        Catch ex As Exception
            strE = "ERR_DropTable: " & ex.ToString
        Finally
            connection.Close()
        End Try

        Return strE

    End Function

    ''' <summary>
    ''' Returns the values of one column for every row. It returns Nothing for an empty table name
    ''' or on error (with the error in Status), and an empty collection when the table has no rows.
    ''' </summary>
    Friend Function GetStringCollection(ByVal strTableName As String, ByVal intColumnIndex As Integer) As Collection
        strStatus = ""

        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        'This function returns a collection of string values 
        'Column Index (zero - based) is what we need (a Context-Based collection model (XS) of values should be used to make this obsolete)
        Dim Strings As New Collection

        If strTableName = "" Then
            Return Nothing
        End If

        theSQL = "select * from " & strTableName

        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then

                While dataReader.Read()
                    ' intColumnIndex is zero-based for the reader, but the VB Collection is
                    ' one-based, so the first row's value is Strings(1).
                    Strings.Add(dataReader.GetString(intColumnIndex))
                End While

            End If

            dataReader.Close()
            ' Returning inside Try still runs the Finally block, so the connection is closed
            ' before the caller gets the collection.
            Return Strings

        Catch ex As Exception
            strStatus = "ERROR: " & ex.ToString
            Return Nothing

        Finally
            MyConnection.Close()
            MyConnection = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the field from the first matching row, "" when no row matches, and "ERROR" when the
    ''' table name is empty or the query throws; Status holds the reason in both error cases.
    ''' </summary>
    Friend Function GetStringValue(ByVal strTableName As String, ByVal strFieldName As String, ByVal strWhere As String) As String
        strStatus = ""

        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String
        Dim strFieldValue As String = ""

        If strTableName = "" Then
            strStatus = "ERR_Missing_Table_Name"
            Return "ERROR"
        End If

        ' Example: ("logins", "PIN", "R_ID=1") gives "select PIN from logins where R_ID=1";
        ' strWhere must not be empty, or the statement ends in a bare "where".
        theSQL = "select " & strFieldName & " from " & strTableName & " where " & strWhere

        Dim te As String = Getcon(xConn)
        connString = strConn & te
        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                dataReader.Read()
                strFieldValue = dataReader.GetString(0)
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = ex.ToString
            strFieldValue = "ERROR"

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return strFieldValue

    End Function

    ''' <summary>
    ''' Returns the R_ID of the first matching row. 0 stands for no match, an error and an empty
    ''' table name alike; Status tells them apart: empty, exception text, or
    ''' "ERR_Missing_Table_Name".
    ''' </summary>
    Friend Function GetR_ID(ByVal strTableName As String, ByVal strWhere As String) As Integer
        strStatus = ""
        If strTableName = "" Then
            strStatus = "ERR_Missing_Table_Name"
            Return 0
        End If

        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String
        Dim R_id As Integer
        theSQL = "select R_ID from " & strTableName & " where " & strWhere
        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                dataReader.Read()
                ' GetInt32 needs an integer column; any other type throws and gives 0 with the
                ' exception text in Status.
                R_id = dataReader.GetInt32(0)
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = ex.ToString
            R_id = 0

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return R_id

    End Function

    ''' <summary>
    ''' Nothing comes back only for an empty table name; on a query error the collection is still
    ''' returned, and Status carries the exception.
    ''' </summary>
    Friend Function GetFieldValues(ByVal strTableName As String, ByVal strFieldName As String, ByVal strWhere As String) As Collection
        Dim arrFieldValues As New Collection
        'Return value will be a collection of string values
        'This function grabs values from the DB and stores them into a collection
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        If strTableName = "" Then
            Return Nothing
        End If

        theSQL = "select " & strFieldName & " from " & strTableName & " where " & strWhere
        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                While dataReader.Read()
                    ' Values are added in reader order into a one-based Collection; a NULL value
                    ' throws and ends the loop.
                    arrFieldValues.Add(dataReader.GetString(0))
                End While
            End If

            dataReader.Close()

        Catch ex As Exception
            ' Values read before the failure stay in the collection that is returned.
            strStatus = ex.ToString

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return arrFieldValues

    End Function

    ''' <summary>
    ''' Same contract as GetFieldValues, except the engine removes duplicate values before they are
    ''' read.
    ''' </summary>
    Friend Function GetDistinctFieldValues(ByVal strTableName As String, ByVal strFieldName As String, ByVal strWhere As String) As Collection
        Dim arrFieldValues As New Collection
        'Return value will be a collection of string values
        'This function grabs values from the DB and stores them into a collection
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        If strTableName = "" Then
            Return Nothing
        End If

        ' Example: ("T", "A", "B=1") gives "SELECT DISTINCT A FROM T WHERE B=1".
        theSQL = "SELECT DISTINCT " & strFieldName & " FROM " & strTableName & " WHERE " & strWhere
        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                While dataReader.Read()
                    arrFieldValues.Add(dataReader.GetString(0))
                End While
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = ex.ToString

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return arrFieldValues

    End Function

    ''' <summary>
    ''' Returns each distinct value of one column across the whole table, with no filter; Nothing
    ''' only when the table name is empty.
    ''' </summary>
    Friend Function GetDistinctRows(ByVal strTableName As String, ByVal strFieldName As String) As Collection
        Dim arrFieldValues As New Collection
        'Return value will be a collection of string values
        'This function grabs values from the DB and stores them into a collection
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        If strTableName = "" Then
            Return Nothing
        End If

        ' Example: ("T", "A") gives "Select DISTINCT A from T".
        theSQL = "Select DISTINCT " & strFieldName & " from " & strTableName
        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                While dataReader.Read()
                    arrFieldValues.Add(dataReader.GetString(0))
                End While
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = ex.ToString

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return arrFieldValues

    End Function

    Friend Function GetRecordFields(ByVal strTableName As String, ByVal Fields() As String, ByVal intR_ID As Integer) As Collection
        'Returns the values of the given fields of the record with this R_ID, in the order of Fields
        Dim arrFieldValues As New Collection
        strStatus = ""
        Dim MyConnection As SqlCeConnection
        Dim MyCommand As SqlCeCommand
        Dim theSQL, connString As String

        If strTableName = "" Then
            strStatus = "ERR_Missing_Table_Name"
            ' An empty collection, not Nothing, comes back here, unlike GetFieldValues and
            ' GetStringCollection.
            Return arrFieldValues
        End If

        ' Example: Fields {"A", "B"}, id 3 gives "select A, B from T where R_ID=@R_ID" with @R_ID
        ' bound to 3.
        theSQL = "select " & Join(Fields, ", ") & " from " & strTableName & " where R_ID=@R_ID"
        Dim te As String = Getcon(xConn)
        connString = strConn & te

        MyConnection = New SqlCeConnection(connString)
        MyCommand = New SqlCeCommand(theSQL, MyConnection)
        MyCommand.Parameters.AddWithValue("@R_ID", intR_ID)

        Try

            MyConnection.Open()
            Dim dataReader As SqlCeDataReader = MyCommand.ExecuteResultSet(ResultSetOptions.Scrollable)

            If dataReader.HasRows Then
                dataReader.Read()
                ' Reader ordinal n corresponds to Fields(n), so collection item n+1 holds that
                ' field's value; every field must hold non-NULL text or GetString throws.
                For intField As Integer = 0 To Fields.Length - 1
                    arrFieldValues.Add(dataReader.GetString(intField))
                Next
            Else
                ' No matching row leaves the collection empty and explains why in Status.
                strStatus = "Record Not Found"
            End If

            dataReader.Close()

        Catch ex As Exception
            strStatus = ex.ToString

        Finally
            MyConnection.Close()
            MyConnection = Nothing

        End Try

        Return arrFieldValues

    End Function

    Friend Sub UpdateRecordFields(ByVal strTableName As String, ByVal Fields() As String, ByVal Values() As String, ByVal intR_ID As Integer)
        'Writes each value to its field (same position) in the record with this R_ID
        strStatus = ""

        Dim intCount As Integer = 0
        Dim te As String = Getcon(xConn)
        Dim connString As String = strConn & te
        Dim strSet As String = ""

        ' Builds one "field=@field" pair per name; the If leaves out the comma before the first
        ' pair. Example: {"A", "B"} gives "A=@A, B=@B".
        For Each strField As String In Fields
            strSet = strSet & If(strSet = "", "", ", ") & strField & "=@" & strField
        Next

        Dim MyCommand As SqlCeCommand = New SqlCeCommand("Update " & strTableName & " Set " & strSet & " where R_ID=@R_ID", New SqlCeConnection(connString))
        ' Each parameter takes the Values entry at the same index. Values must have at least as
        ' many entries as Fields, and any extra entries are ignored. A shorter array throws here,
        ' before the Try.
        For intField As Integer = 0 To Fields.Length - 1
            MyCommand.Parameters.AddWithValue("@" & Fields(intField), Values(intField))
        Next
        MyCommand.Parameters.AddWithValue("@R_ID", intR_ID)

        Try
            MyCommand.Connection.Open()
            intCount = MyCommand.ExecuteNonQuery()

            ' Zero affected rows means no record had that R_ID, reported as "Record Not Found".
            If intCount > 0 Then
                strStatus = "SUCCESS"
            Else
                strStatus = "Record Not Found"
            End If

        Catch ex As Exception
            strStatus = ex.ToString
        Finally
            MyCommand.Connection.Close()
            MyCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Passes the flag straight to CheckDatabase; with the default True, a missing folder or
    ''' database file is created.
    ''' </summary>
    Friend Function CheckDB(Optional ByVal bCreate As Boolean = True) As String
        Dim strRet As String = ""

        If Not bCreate Then
            strRet = CheckDatabase(False)
        Else
            strRet = CheckDatabase(True)
        End If

        Return strRet

    End Function

    ''' <summary>
    ''' Returns "FOUND", "CREATED", "NOT FOUND", or "ERROR - CheckDatabase-0n: " plus exception
    ''' text, where n identifies the step that failed.
    ''' </summary>
    Private Function CheckDatabase(Optional ByVal bCreate As Boolean = True) As String
        Dim sRet As String = ""
        Dim ES As SqlCeEngine
        Dim connString As String

        Dim te As String = Getcon(xConn)
        connString = strConn & te
        ' One engine serves both creation paths and is disposed in the Finally block whichever
        ' branch ran.
        ES = New SqlCeEngine(connString)

        Try

            'Is there a Database at the supplied location
            If System.IO.Directory.Exists(strDataDirectory) Then
                'Directory Exists - Next see if the Database exists
                Try
                    ' Only the file's presence is tested; the database itself is not opened.
                    If System.IO.File.Exists(strFullPath) Then
                        sRet = "FOUND"
                    Else
                        'Database Not Present
                        If bCreate Then
                            'Create Database
                            Try
                                ' Reached when the folder exists but the file does not.
                                ES.CreateDatabase()
                                sRet = "CREATED"
                            Catch ex As Exception
                                sRet = "ERROR - CheckDatabase-01: " & ex.ToString
                            End Try
                        Else
                            sRet = "NOT FOUND"
                        End If
                    End If
                Catch ex As Exception
                    sRet = "ERROR - CheckDatabase-02: " & ex.ToString
                End Try
            Else
                'Need to create a path
                If bCreate Then
                    ' A failure here is recorded in both sRet and strStatus, but the
                    ' CreateDatabase attempt below still runs and overwrites sRet.
                    Try
                        'Create the DataDirectory / Path
                        System.IO.Directory.CreateDirectory(strDataDirectory)
                    Catch ex As Exception
                        sRet = "ERROR - CheckDatabase-03: " & ex.ToString
                        strStatus = "ERROR - CheckDatabase-03: " & ex.ToString
                    End Try

                    Try
                        ES.CreateDatabase()
                        sRet = "CREATED"
                    Catch ex As Exception
                        sRet = "ERROR - CheckDatabase-04: " & ex.ToString
                    End Try

                Else
                    sRet = "NOT FOUND"

                End If
            End If

        Catch ex As Exception
            sRet = "ERROR - CheckDatabase-05: " & ex.ToString
        Finally
            ' Releases the engine on every path through the Try.
            ES.Dispose()
        End Try

        Return sRet
    End Function

    ''' <summary>
    ''' Applies PropDecrypt twice, so each listed character ends up ten places earlier in
    ''' GetDecryptedChar's list (five per pass), wrapping around its start.
    ''' </summary>
    Private Function Getcon(ByVal xArg As String) As String
        Dim DC As String = ""
        Dim DC2 As String = ""
        DC = PropDecrypt(xArg)
        DC2 = PropDecrypt(DC)
        Return DC2
    End Function

    ''' <summary>
    ''' Walks the string one-based with Mid and concatenates the mapped characters; empty input
    ''' gives an empty result, and a character GetDecryptedChar does not recognize adds nothing.
    ''' </summary>
    Private Function PropDecrypt(ByVal EncryptedString As String) As String
        Dim intPos As Integer = 1
        Dim strChar As String = ""
        Dim strDecChar As String = ""
        Dim strReturnString As String = ""

        While intPos <= EncryptedString.Length
            strChar = Mid(EncryptedString, intPos, 1)
            strDecChar = GetDecryptedChar(strChar)
            strReturnString = strReturnString & strDecChar
            intPos = intPos + 1
        End While

        Return strReturnString

    End Function

    ''' <summary>
    ''' The 87-entry lookup list is rebuilt on every call, and the character is located by its
    ''' one-based position in it.
    ''' </summary>
    Private Function GetDecryptedChar(ByVal strChar As String) As String
        Dim i As Object
        Dim arrEncrypt As New Collection
        Dim intPos As Integer
        Dim intIdx As Integer
        Dim intNewIdx As Integer
        Dim strPChar As String = ""

        intIdx = 1
        arrEncrypt.Add("X")
        arrEncrypt.Add("j")
        arrEncrypt.Add("l")
        arrEncrypt.Add("p")

        arrEncrypt.Add("n")
        arrEncrypt.Add("i")
        arrEncrypt.Add("L")
        arrEncrypt.Add("k")
        arrEncrypt.Add("d")
        arrEncrypt.Add("6")
        arrEncrypt.Add("_")

        arrEncrypt.Add("b")
        arrEncrypt.Add("H")
        arrEncrypt.Add("a")
        arrEncrypt.Add("%")

        arrEncrypt.Add("m")
        arrEncrypt.Add("w")
        arrEncrypt.Add("@")
        arrEncrypt.Add("y")

        arrEncrypt.Add("#")
        arrEncrypt.Add("t")
        arrEncrypt.Add("z")
        arrEncrypt.Add("$")

        arrEncrypt.Add("v")
        arrEncrypt.Add("B")
        arrEncrypt.Add("s")
        arrEncrypt.Add("o")

        arrEncrypt.Add("A")
        arrEncrypt.Add("u")
        arrEncrypt.Add("D")
        arrEncrypt.Add("C")

        arrEncrypt.Add("F")
        arrEncrypt.Add("c")
        arrEncrypt.Add("Y")
        arrEncrypt.Add("1")

        arrEncrypt.Add("e")
        arrEncrypt.Add("h")
        arrEncrypt.Add("g")
        arrEncrypt.Add("E")

        arrEncrypt.Add("K")
        arrEncrypt.Add("x")
        arrEncrypt.Add("N")
        arrEncrypt.Add("G")

        arrEncrypt.Add("J")
        arrEncrypt.Add("I")
        arrEncrypt.Add("M")
        arrEncrypt.Add("f")

        arrEncrypt.Add("P")
        arrEncrypt.Add("9")
        arrEncrypt.Add("R")
        arrEncrypt.Add("8")

        arrEncrypt.Add("S")
        arrEncrypt.Add("Q")
        arrEncrypt.Add("r")
        arrEncrypt.Add("q")
        arrEncrypt.Add("T")
        arrEncrypt.Add("V")

        arrEncrypt.Add("U")
        arrEncrypt.Add("7")
        arrEncrypt.Add("0")
        arrEncrypt.Add("W")

        arrEncrypt.Add("Z")
        arrEncrypt.Add("3")
        arrEncrypt.Add("2")
        arrEncrypt.Add("-")

        arrEncrypt.Add(".")
        arrEncrypt.Add("*")
        arrEncrypt.Add("5")
        arrEncrypt.Add("O")

        arrEncrypt.Add("4")
        arrEncrypt.Add("=")
        arrEncrypt.Add(";")
        arrEncrypt.Add(" ")

        arrEncrypt.Add(":")
        arrEncrypt.Add("/")
        arrEncrypt.Add("\")
        arrEncrypt.Add("[")

        arrEncrypt.Add("]")
        arrEncrypt.Add("{")
        arrEncrypt.Add("}")
        arrEncrypt.Add("|")

        arrEncrypt.Add("?")
        arrEncrypt.Add("&")
        arrEncrypt.Add("~")
        arrEncrypt.Add("`")

        arrEncrypt.Add("^")
        arrEncrypt.Add("!")

        ' Stops at the first match; when the character is absent, intPos keeps its default of 0.
        For Each i In arrEncrypt
            If i.ToString = strChar Then
                intPos = intIdx
                Exit For
            End If
            intIdx = intIdx + 1
        Next

        ' Positions 1 to 5 wrap to the last five entries: 1 gives "&" (entry 83), up to 5 giving
        ' "!" (entry 87). A position of 0 matches no Case, so an unknown character maps to "".
        If intPos < 6 Then
            Select Case intPos
                Case 5
                    strPChar = "!"
                Case 4
                    strPChar = "^"
                Case 3
                    strPChar = "`"
                Case 2
                    strPChar = "~"
                Case 1
                    strPChar = "&"
            End Select
        Else
            ' Example: "i" sits at position 6, so intNewIdx is 1 and the one-based Collection
            ' returns "X".
            intNewIdx = intPos - 5
            strPChar = arrEncrypt(intNewIdx)
        End If

        Return strPChar

    End Function

    Friend Function GetUUID() As String
        'This function uses a 'ClassId' based UUID or a DB GUID 
        '(Established in the CheckDBForGUID function - if necessary)
        Dim UMID As New UniqueMachineID
        Dim guid As String = ""
        Dim strReturnString As String = ""

        Try
            ' The machine UUID is read in two steps: GetSystemUUID first, then the SystemUUID
            ' property.
            UMID.GetSystemUUID()
            guid = UMID.SystemUUID
            Select Case guid
                ' This value, and the two below, are treated as unusable, so the GUID stored in
                ' the database is used instead.
                Case "FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF"
                    strReturnString = CheckDBForGUID.ToUpper
                Case "00000000-0000-0000-0000-000000000000"
                    strReturnString = CheckDBForGUID.ToUpper
                Case ""
                    strReturnString = CheckDBForGUID.ToUpper
                Case Else
                    strReturnString = guid.ToUpper
            End Select
        Catch ex As Exception
            ' Errors come back as text rather than exceptions; fallback failures likewise arrive
            ' as "ERROR"/"Error" strings, so callers must check the returned text.
            strReturnString = "ERROR 2343: " & ex.ToString
        End Try

        UMID = Nothing

        Return strReturnString

    End Function

    ''' <summary>
    ''' Uses a separate IDVServices instance, so its Status changes never touch this instance's
    ''' strStatus. It checks the database, then the GUID table, and either reads the stored GUID or
    ''' creates the table and inserts a new one.
    ''' </summary>
    Private Function CheckDBForGUID() As String
        Dim NewGUID As String = ""
        Dim FinalGUID As String = ""
        Dim xIDv As New IDVServices
        Dim strQMoniker As String = ""
        Dim strError As String = ""

        strError = xIDv.CheckDB

        ' "FOUND", "CREATED" and "NOT FOUND" fall through to the table check. CheckDatabase's
        ' error strings carry a suffix after "ERROR", so they reach Case Else and give "ERROR
        ' 591:" plus that text.
        Select Case strError
            Case "FOUND"
            Case "CREATED"
            Case "NOT FOUND"
            Case "ERROR"
                Return "ERROR 590:" & xIDv.Status
            Case Else
                Return "ERROR 591:" & strError
        End Select

        strError = xIDv.CheckTable(strGUIDTableName)
        ' CheckTable's "ERROR: ..." result reaches Case Else and is returned as "Error 85: " plus
        ' that text.
        Select Case strError.ToUpper
            Case "FOUND"
                xIDv.GetMGUID()
                NewGUID = xIDv.Status
                ' A hyphenated GUID without braces has 32 hex digits and 4 hyphens, 36 characters
                ' in all. An empty table (empty Status) or an "ERROR: ..." status fails this test
                ' and gives "ERROR 2212: ".
                If NewGUID.Length <> 36 Then
                    FinalGUID = "ERROR 2212: " & NewGUID
                Else
                    FinalGUID = NewGUID
                End If
            Case "NONE"
                'GUID Table must be created
                strError = xIDv.NewTable(strGUIDTableName, strGUIDTableFieldlist)
                ' strGUIDTableFieldlist from modGlobals must define an MGUID column, since both
                ' the insert below and GetMGUID use it.
                Select Case strError.ToUpper
                    Case "SUCCESS"
                        'Table Has Been Created
                        Dim myGUID As Guid = System.Guid.NewGuid
                        ' Guid.ToString uses the hyphenated format without braces, so the Replace
                        ' calls have nothing to remove and the result is already 36 characters.
                        NewGUID = myGUID.ToString
                        NewGUID = Replace(NewGUID, "{", "")
                        NewGUID = Replace(NewGUID, "}", "")
                        NewGUID = Trim$(NewGUID)
                        NewGUID = NewGUID.ToUpper
                        ' If this insert fails, the table stays empty, and a later call finds it,
                        ' reads an empty MGUID and returns "ERROR 2212: ".
                        strQMoniker = "INSERT INTO " & strGUIDTableName & "([MGUID]) VALUES ('" & NewGUID & "');"
                        Try
                            xIDv.InsertRecord(strQMoniker)
                            ' InsertRecord reports failure through Status rather than by throwing,
                            ' so the Case Else branch handles insert errors.
                            Select Case xIDv.Status.ToString.ToUpper
                                Case "SUCCESS"
                                    FinalGUID = NewGUID
                                Case Else
                                    FinalGUID = "Error 110: " & xIDv.Status.ToString
                            End Select
                        Catch ex As Exception
                            FinalGUID = "Error 115: " & ex.ToString
                        End Try
                    Case Else
                        ' NewTable's error details stay in xIDv.Status and are not included in
                        ' this result.
                        FinalGUID = "ERROR 1280"
                End Select
            Case Else
                FinalGUID = "Error 85: " & strError
        End Select

        xIDv = Nothing
        Return FinalGUID
    End Function

End Class
