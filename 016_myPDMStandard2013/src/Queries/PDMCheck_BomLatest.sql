select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'
union all
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID), '-', '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where DocumentID in (select X.XRefDocument from XRefs X join Documents DOC on DOC.DocumentID = X.XRefDocument
    where DOC.Deleted = 0 and X.XRefRevNr < DOC.LatestRevisionNo and X.DocumentID =
    (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'))
