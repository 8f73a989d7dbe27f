Imports System.Management

'Reads this computer's hardware UUID through WMI
Public Class UniqueMachineID

    Private mstrSystemUUID As String = ""

    Public ReadOnly Property SystemUUID As String
        Get
            Return mstrSystemUUID
        End Get
    End Property

    Public Sub GetSystemUUID()
        mstrSystemUUID = ""
        Try
            Using objSearcher As New ManagementObjectSearcher("SELECT UUID FROM Win32_ComputerSystemProduct")
                For Each objProduct As ManagementObject In objSearcher.Get()
                    mstrSystemUUID = CStr(objProduct("UUID"))
                    Exit For
                Next
            End Using
        Catch ex As Exception
            'No WMI here: no hardware ID, callers fall back to the GUID kept in the vault
            mstrSystemUUID = ""
        End Try
    End Sub

End Class
