-- The documents below a folder in one state of one workflow, one path a row.
-- 'PDMCheck_Path': the folder as a LIKE pattern; --Extensions: an "and (Filename like ...)" filter.
declare @WorkFlow nvarchar(255) = 'PDMCheck_WorkFlow'
declare @Status nvarchar(255) = 'PDMCheck_Status'
select FullName from Ax_DocumentsProjects
where FullName like 'PDMCheck_Path'
and DocumentID in (select DocumentID from Documents where Deleted = 0
and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))
--Extensions
)
