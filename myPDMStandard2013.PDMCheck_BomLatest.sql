-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the documents of the structure
-- of its latest version that are referenced in a version other than their latest.
with Bom(DocumentID, XRefDocument, XRefRevNr) as (
    select X.DocumentID, X.XRefDocument, X.XRefRevNr from XRefs X join Documents D on D.DocumentID = X.DocumentID and X.RevNr = D.LatestRevisionNo
    where X.DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
    union all
    select X.DocumentID, X.XRefDocument, X.XRefRevNr from XRefs X join Bom B on X.DocumentID = B.XRefDocument and X.RevNr = B.XRefRevNr
)
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where (DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
or DocumentID in (select B.XRefDocument from Bom B join Documents C on C.DocumentID = B.XRefDocument where B.XRefRevNr <> C.LatestRevisionNo)
order by case when DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName' then 0 else 1 end, DocumentPath, DocumentName
