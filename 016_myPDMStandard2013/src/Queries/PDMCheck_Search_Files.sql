select FullName from Ax_DocumentsProjects
where FullName like 'myPath' and DocumentName like '%.SLDASM'
order by FullName
