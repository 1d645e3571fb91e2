-- Changes the number of the script of the function AX_GetVarValue of the vault's database (VAULT_NAME) to VersionValue.
USE [VAULT_NAME]
GO
EXEC sys.sp_updateextendedproperty @name = N'Version', @value = N'VersionValue',
    @level0type = N'SCHEMA', @level0name = N'dbo', @level1type = N'FUNCTION', @level1name = N'AX_GetVarValue'
