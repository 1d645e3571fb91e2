-- One document ('PDMCheck_Path' + 'PDMCheck_FileName') first, then the deleted documents it references.
select D.DocumentID, D.Filename as DocumentName, P.Path as DocumentPath, dbo.AX_GetspecialValue(5 ,  D.DocumentID) as 'Derniere version', '-' as Utilisateur, '-' as LastVersionCreateOn
from Documents D
left join DocumentsInProjects DP on DP.DocumentID = D.DocumentID
left join Projects P on P.ProjectID = DP.ProjectID
where (D.Deleted = 0 and D.Filename = 'PDMCheck_FileName' and P.Path = 'PDMCheck_Path')
or (D.Deleted = 1 and D.DocumentID in (select XRefDocument from XRefs where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName')))
order by D.Deleted, P.Path, D.Filename
