select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'
union all
select DocumentID, Filename, '-', '-', '-', '-' as LastVersionCreateOn
from Documents
where Deleted = 1 and DocumentID in (select XRefDocument from XRefs where DocumentID =
    (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'))
