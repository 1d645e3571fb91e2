select D.DocumentID, D.DocumentName, D.DocumentPath as 'Path'
from Ax_DocumentsProjects D
join Documents DOC on DOC.DocumentID = D.DocumentID and DOC.Deleted = 0
where D.DocumentPath like 'Start Path' and 'MaVar' 'Operator' 'MaValue'
