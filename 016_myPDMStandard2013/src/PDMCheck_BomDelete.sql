-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the deleted documents it references.
-- Documents stands alone in the outer from, so the variable columns may name DocumentID with or without D.
select D.DocumentID, D.Filename as DocumentName,
    (select top 1 P.Path from DocumentsInProjects DP, Projects P where DP.DocumentID = D.DocumentID and DP.ProjectID = P.ProjectID) as DocumentPath,
    dbo.AX_GetspecialValue(5 ,  D.DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Documents D
where (D.Deleted = 0 and D.Filename = 'PDMCheck_FileName'
       and D.DocumentID in (select DP.DocumentID from DocumentsInProjects DP, Projects P where DP.ProjectID = P.ProjectID and P.Path = 'PDMCheck_Path'))
or (D.Deleted = 1 and D.DocumentID in (select XRefDocument from XRefs where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')))
order by D.Deleted, DocumentPath, D.Filename
