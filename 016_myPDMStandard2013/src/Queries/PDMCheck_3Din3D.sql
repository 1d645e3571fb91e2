select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'
union all
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID), '-', '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where DocumentName like '%.SLDASM' and DocumentID in (select DocumentID from XRefs where XRefDocument =
    (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'))
