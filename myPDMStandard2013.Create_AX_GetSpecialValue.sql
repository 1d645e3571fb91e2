-- A value of a document that is no card variable, by number:
-- 3 full path, 4 category, 5 last version, 6 state, 7 checked out by, 8 checked out in folder, 9 checked out on computer.
CREATE FUNCTION dbo.AX_GetSpecialValue (@Type int, @DocumentID int)
RETURNS nvarchar(max)
AS
BEGIN
    DECLARE @Value nvarchar(max)
    IF @Type = 3
        select top 1 @Value = P.Path + D.Filename from Documents D, DocumentsInProjects DP, Projects P
        where D.DocumentID = @DocumentID and DP.DocumentID = D.DocumentID and DP.ProjectID = P.ProjectID and DP.Deleted = 0
    ELSE IF @Type = 4
        select @Value = C.Name from Documents D, Categories C where D.DocumentID = @DocumentID and D.CategoryID = C.CategoryID
    ELSE IF @Type = 5
        select @Value = convert(nvarchar(20), D.LatestRevisionNo) from Documents D where D.DocumentID = @DocumentID
    ELSE IF @Type = 6
        select @Value = S.Name from Documents D, Status S where D.DocumentID = @DocumentID and D.CurrentStatusID = S.StatusID
    ELSE IF @Type = 7
        select @Value = U.Username from Documents D, Users U where D.DocumentID = @DocumentID and D.LockedBy = U.UserID
    ELSE IF @Type = 8
        select @Value = D.LockPath from Documents D where D.DocumentID = @DocumentID
    ELSE IF @Type = 9
        select @Value = D.LockDomain from Documents D where D.DocumentID = @DocumentID
    RETURN isnull(@Value, '')
END
