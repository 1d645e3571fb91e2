-- One part or assembly ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the drawings that reference it.
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where (DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
or (DocumentName like '%.SLDDRW'
    and DocumentID in (select DocumentID from XRefs where XRefDocument = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')))
order by case when DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName' then 0 else 1 end, DocumentPath, DocumentName
