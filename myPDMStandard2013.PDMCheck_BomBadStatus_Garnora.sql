-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the documents of its whole
-- structure that are in state 'PDMCheck_StatusChild' of workflow 'PDMCheck_WFChild'.
with Bom(DocumentID) as (
    select XRefDocument from XRefs where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
    union all
    select X.XRefDocument from XRefs X join Bom B on X.DocumentID = B.DocumentID
)
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where (DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
or (DocumentID in (select DocumentID from Bom)
    and DocumentID in (select DocumentID from Documents where CurrentStatusID = (select StatusID from Status where Name = 'PDMCheck_StatusChild' and WorkflowID = (select Workflowid from Workflows where Name = 'PDMCheck_WFChild'))))
order by case when DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName' then 0 else 1 end, DocumentPath, DocumentName
