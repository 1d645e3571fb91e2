-- The parts and assemblies below a folder, one path a row. Without a state to look for, the
-- caller removes the line of the state condition whole.
declare @WorkFlow nvarchar(255) = 'PDMCheck_WorkFlow'
declare @Status nvarchar(255) = 'PDMCheck_Status'
select FullName from Ax_DocumentsProjects
where FullName like 'PDMCheck_Path'
and (DocumentName like '%.SLDPRT' or DocumentName like '%.SLDASM')
and DocumentID in (select DocumentID from Documents where Deleted = 0
and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))
)
