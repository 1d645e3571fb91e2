select G.GroupID, G.Name, P.Path, case when R.Inherited = 1 then 'Inherited' else 'Explicit' end, R.Rights
from ProjectGroupRights R
join Groups G on G.GroupID = R.GroupID
join Projects P on P.ProjectID = R.ProjectID and P.Deleted = 0
order by G.Name, P.Path
