-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the documents it references
-- directly that are in state 'PDMCheck_StatusChild' of workflow 'PDMCheck_WFChild'.
select DocumentID, DocumentName, DocumentPath, dbo.AX_GetspecialValue(5 ,  DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Ax_DocumentsProjects
where (DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')
or (DocumentID in (select XRefDocument from XRefs where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'))
    and DocumentID in (select DocumentID from Documents where CurrentStatusID = (select StatusID from Status where Name = 'PDMCheck_StatusChild' and WorkflowID = (select Workflowid from Workflows where Name = 'PDMCheck_WFChild'))))
order by case when DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName' then 0 else 1 end, DocumentPath, DocumentName
