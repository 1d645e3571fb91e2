select D.DocumentID, D.DocumentName, D.DocumentPath, T.TaskName, TI.StartDate, U.Username, TI.Status
--Variables
from Ax_DocumentsProjects D
join TaskInstanceFiles TF on TF.DocumentID = D.DocumentID
join TaskInstances TI on TI.TaskInstanceID = TF.TaskInstanceID
join Tasks T on T.TaskID = TI.TaskID
join Users U on U.UserID = TI.UserID
where U.Username = 'User_Name' and TI.StartDate >= 'Enter_the_date_Begin' and TI.StartDate < 'Enter_the_date_End'
order by TI.StartDate
