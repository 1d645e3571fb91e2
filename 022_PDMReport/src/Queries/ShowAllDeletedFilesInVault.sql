select D.DocumentID, D.Filename, H.Path, U.Username, H.Date as [Deleted Date]
from Documents D
join History H on H.DocumentID = D.DocumentID and H.Type = 'Delete'
join Users U on U.UserID = H.UserID
where D.Deleted = 1 and H.Path like '\Enter_the_path%'
order by H.Path, D.Filename
