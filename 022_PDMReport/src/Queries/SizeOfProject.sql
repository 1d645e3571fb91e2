select P.ProjectID, 'Enter_RootPath' + P.Path, count(R.DocumentID), sum(cast(R.FileSize as bigint)) / 1048576
from Projects P
left join DocumentsInProjects DP on DP.ProjectID = P.ProjectID and DP.Deleted = 0
left join Revisions R on R.DocumentID = DP.DocumentID
where P.Deleted = 0 and P.Path like '\Enter_the_path%'
group by P.ProjectID, P.Path
order by P.Path
