select A.FullName from Ax_DocumentsProjects A, Documents D
where A.DocumentID = D.DocumentID and D.Deleted = 0 and A.FullName like 'PDMCheck_Path'
and (D.Filename like '%.SLDASM' or D.Filename like '%.SLDDRW')
and D.CurrentStatusID = (select StatusID from Status where Name = 'PDMCheck_Status' and WorkflowID = (select WorkflowID from Workflows where Name = 'PDMCheck_WorkFlow'))
--Extensions
