-- The documents below a folder, one path a row (relative to the vault root).
-- 'myPath': the folder as a LIKE pattern; --Extensions: an optional "and (DocumentName like ...)" filter.
select FullName from Ax_DocumentsProjects
where FullName like 'myPath'
--Extensions
