select D.DocumentID, D.DocumentName, D.DocumentPath, W.Name, S.Name, U.Username, TH.Date,
    datediff(month, TH.Date, getdate()), TH.RevNr, CS.Name, TH.Comment as [Comment]
from Ax_DocumentsProjects D
join Documents DOC on DOC.DocumentID = D.DocumentID and DOC.Deleted = 0
join Status CS on CS.StatusID = DOC.CurrentStatusID
join TransitionHistory TH on TH.DocumentID = D.DocumentID
join Transitions T on T.TransitionID = TH.TransitionID
join Status S on S.StatusID = T.DestStatusID
join Status SS on SS.StatusID = T.StatusID
join Workflows W on W.WorkflowID = S.WorkflowID
join Users U on U.UserID = TH.UserID
where W.Name = 'Workflow_Name' and SS.Name = 'State_Name_Source' and S.Name = 'State_Name_Dest' and U.Username = 'Enter_User'
and D.DocumentPath like '\Enter_the_Path%'
and TH.Date >= convert(datetime, 'Enter_the_date_Begin', 103) and TH.Date < convert(datetime, 'Enter_the_date_End', 103)
order by TH.Date
