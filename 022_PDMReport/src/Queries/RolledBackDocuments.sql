select D.DocumentID, D.DocumentName, D.DocumentPath, H.RevNr, H.Date, U.Username, H.Comment
--Variables
from Ax_DocumentsProjects D
join History H on H.DocumentID = D.DocumentID and H.Type = 'RollBack'
join Users U on U.UserID = H.UserID
order by H.Date desc
