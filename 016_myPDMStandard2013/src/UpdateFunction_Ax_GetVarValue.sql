-- The function AX_GetVarValue as Create_AX_GetVarValue.sql writes it, over an older one.
ALTER FUNCTION dbo.AX_GetVarValue (@VariableID int, @DocumentID int)
RETURNS nvarchar(max)
AS
BEGIN
    RETURN (select top 1 ValueCache from VariableValue
            where VariableID = @VariableID and DocumentID = @DocumentID
            order by RevisionNo desc)
END
