select D.DocumentID, D.Filename, H.Path, H.RevNr, H.Date, U.Username, H.Comment
--Variables
from Documents D
join History H on H.DocumentID = D.DocumentID and H.Type = 'RollBack'
join Users U on U.UserID = H.UserID
where U.Username = 'User_Name' and H.Date >= 'Enter_the_date_Begin' and H.Date < 'Enter_the_date_End'
order by H.Date
