select D.DocumentID, D.DocumentName, D.DocumentPath, T.Name, TH.Date, U.Username, TH.RevNr, CS.Name as [Current State]
from Ax_DocumentsProjects D
join Documents DOC on DOC.DocumentID = D.DocumentID and DOC.Deleted = 0
join Status CS on CS.StatusID = DOC.CurrentStatusID
join TransitionHistory TH on TH.DocumentID = D.DocumentID
join Transitions T on T.TransitionID = TH.TransitionID
join Status S on S.StatusID = T.DestStatusID
join Workflows W on W.WorkflowID = S.WorkflowID
join Users U on U.UserID = TH.UserID
where W.Name = 'Workflow_Name' and S.Name = 'State_Name' and D.DocumentPath like '\Enter_the_Path%'
order by TH.Date
