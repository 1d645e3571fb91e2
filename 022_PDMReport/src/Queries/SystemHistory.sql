select H.HistoryID, H.Type, H.Date, U.Username, H.Comment
from History H
join Users U on U.UserID = H.UserID
where H.DocumentID is null
order by H.Date desc
