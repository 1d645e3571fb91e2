-- The documents that one document ('PDMCheck_Path' + 'PDMCheck_FileName') references, with the
-- document they are found in.
select FullName, 'PDMCheck_Path' + 'PDMCheck_FileName' as Trouve_dans
from Ax_DocumentsProjects
where DocumentID in (select XRefDocument from XRefs where DocumentID = (select DocumentID from Ax_DocumentsProjects where DocumentPath = 'PDMCheck_Path' and DocumentName = 'PDMCheck_FileName'))
