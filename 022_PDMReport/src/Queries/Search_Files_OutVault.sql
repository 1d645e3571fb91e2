select DocumentID, DocumentName, DocumentPath
--Variables
from Ax_DocumentsProjects
where FullName like 'myPath'
--Extensions
