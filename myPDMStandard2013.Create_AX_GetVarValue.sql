-- The value of a card variable of a document, in its last version.
CREATE FUNCTION dbo.AX_GetVarValue (@VariableID int, @DocumentID int)
RETURNS nvarchar(max)
AS
BEGIN
    RETURN (select top 1 ValueCache from VariableValue
            where VariableID = @VariableID and DocumentID = @DocumentID
            order by RevisionNo desc)
END
