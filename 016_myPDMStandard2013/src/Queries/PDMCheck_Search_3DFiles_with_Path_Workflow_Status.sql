declare @WorkFlow nvarchar(255) = 'PDMCheck_WorkFlow'
declare @Status nvarchar(255) = 'PDMCheck_Status'
select A.FullName from Ax_DocumentsProjects A, Documents D
where A.DocumentID = D.DocumentID and D.Deleted = 0 and A.FullName like 'PDMCheck_Path'
and (D.Filename like '%.SLDPRT' or D.Filename like '%.SLDASM')
and CurrentStatusID = (select StatusID from Status where (Name = @Status and enabled = 1) and WorkflowID = (select Workflowid from Workflows where Name = @WorkFlow))
