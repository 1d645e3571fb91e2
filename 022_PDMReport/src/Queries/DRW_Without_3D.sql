select DocumentID, DocumentName, DocumentPath, DocumentPath as [Trouve_dans]
from Ax_DocumentsProjects
where DocumentName like '%.SLDDRW'
and DocumentID not in (select DocumentID from XRefs)
order by DocumentPath, DocumentName
