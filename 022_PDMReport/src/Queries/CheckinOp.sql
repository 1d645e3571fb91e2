select D.DocumentID, D.DocumentName, D.DocumentPath, R.RevNr, R.Date, U.Username, R.Comment
--Variables
from Ax_DocumentsProjects D
join Revisions R on R.DocumentID = D.DocumentID and R.RevNr > 1
join Users U on U.UserID = R.UserID
where U.Username = 'User_Name' and R.Date >= 'Enter_the_date_Begin' and R.Date < 'Enter_the_date_End'
order by R.Date
