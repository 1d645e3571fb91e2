select D.DocumentID, D.DocumentName, D.DocumentPath, T.Name, TH.Date, U.Username, TH.Comment
--Variables
from Ax_DocumentsProjects D
join TransitionHistory TH on TH.DocumentID = D.DocumentID
join Transitions T on T.TransitionID = TH.TransitionID
join Users U on U.UserID = TH.UserID
where U.Username = 'User_Name' and TH.Date >= 'Enter_the_date_Begin' and TH.Date < 'Enter_the_date_End'
order by TH.Date
