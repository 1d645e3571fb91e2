-- The vault's documents with the folder they stand in, one row per document and folder.
-- DocumentPath is the folder's path from the vault root (\Projects\A\), FullName the path and the name.
CREATE VIEW Ax_DocumentsProjects AS
select D.DocumentID, D.Filename as DocumentName, P.ProjectID, P.Path as DocumentPath, P.Path + D.Filename as FullName
from Documents D, DocumentsInProjects DP, Projects P
where D.DocumentID = DP.DocumentID and DP.ProjectID = P.ProjectID
and D.Deleted = 0 and DP.Deleted = 0 and P.Deleted = 0
