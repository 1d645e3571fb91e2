select D.DocumentID, D.DocumentName, D.DocumentPath, U.Username, DOC.LockPath, DOC.LockDomain
--Variables
from Ax_DocumentsProjects D
join Documents DOC on DOC.DocumentID = D.DocumentID
join Users U on U.UserID = DOC.LockedBy
where DOC.Deleted = 0 and DOC.LockDomain like 'Machine_Name'
order by D.DocumentPath, D.DocumentName
