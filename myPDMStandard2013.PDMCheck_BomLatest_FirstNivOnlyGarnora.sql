-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the documents its latest
-- version references directly in a version other than their latest.
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where (DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
or DocumentID in (select X.XRefDocument from XRefs X
    join Documents D on D.DocumentID = X.DocumentID and X.RevNr = D.LatestRevisionNo
    join Documents C on C.DocumentID = X.XRefDocument
    where X.DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
    and X.XRefRevNr <> C.LatestRevisionNo)
order by case when DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName' then 0 else 1 end, DocumentPath, DocumentName
