Module modGlobals
    'Vault tables: name and column list handed to IDVServices.NewTable (SQL Server Compact types)
    Friend strIdentitiesTableName As String = "Identities"
    Friend strIdentitiesTableFieldlist As String = "R_ID int identity(1,1) PRIMARY KEY, AccountType nvarchar(255), UID nvarchar(255), Password nvarchar(1000), URL nvarchar(1000), Notes ntext, Address nvarchar(1000)"
    Friend strLoginsTableName As String = "Logins"
    Friend strLoginsTableFieldlist As String = "R_ID int identity(1,1) PRIMARY KEY, PIN nvarchar(150)"
    Friend strGUIDTableName As String = "MachineGUID"
    Friend strGUIDTableFieldlist As String = "MGUID nvarchar(36)"

    'The encrypted PIN of this session, set by frmPIN
    Friend strPIN As String = ""
    'Key handed to Agent.Symmetric for the PIN, passwords, notes and the machine ID
    Friend RSAKey As String = "IdentityVault.LocalVault.Key.2013"
    Friend Pin_Mismatch_Message As String = "The PIN stored in your vault does not match the PIN you logged in with."
    Friend strTimeToExpiration As String = ""
    Friend RegKeyPath As String = "SOFTWARE\Identity Vault"
End Module
