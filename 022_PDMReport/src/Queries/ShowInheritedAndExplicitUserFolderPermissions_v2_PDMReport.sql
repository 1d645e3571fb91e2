select U.UserID, U.Username, P.Path, case when R.Inherited = 1 then 'Inherited' else 'Explicit' end, R.Rights
from ProjectUserRights R
join Users U on U.UserID = R.UserID
join Projects P on P.ProjectID = R.ProjectID and P.Deleted = 0
order by U.Username, P.Path
