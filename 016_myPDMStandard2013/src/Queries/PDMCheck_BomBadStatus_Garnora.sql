with Tree (ChildID) as (
    select XRefDocument from XRefs
    where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
    union all
    select X.XRefDocument from XRefs X join Tree T on X.DocumentID = T.ChildID
)
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'
union all
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID), dbo.AX_GetspecialValue(6 ,  DocumentID), '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where DocumentID in (select T.ChildID from Tree T join Documents DOC on DOC.DocumentID = T.ChildID
    where DOC.Deleted = 0
    and DOC.CurrentStatusID <> (select StatusID from Status where Name = 'PDMCheck_StatusChild' and WorkflowID = (select WorkflowID from Workflows where Name = 'PDMCheck_WFChild')))
