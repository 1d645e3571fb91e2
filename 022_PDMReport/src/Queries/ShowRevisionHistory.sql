select D.DocumentID, D.DocumentName, D.DocumentPath, R.RevNr, R.Date, U.Username, R.Comment as [Comment]
from Ax_DocumentsProjects D
join Revisions R on R.DocumentID = D.DocumentID
join Users U on U.UserID = R.UserID
where D.DocumentPath like '\Enter_the_path%' and D.DocumentName like 'Enter_the_FileName'
order by D.DocumentPath, D.DocumentName, R.RevNr
