-- The number of the script of the function AX_GetVarValue of the vault's database (VAULT_NAME); no row when it has none.
USE [VAULT_NAME]
GO
select value from sys.fn_listextendedproperty(N'Version', N'SCHEMA', N'dbo', N'FUNCTION', N'AX_GetVarValue', default, default)
