DECLARE @TaskID int = (select TaskID from Tasks where TaskName = 'Task_Name')
select TI.TaskInstanceID, T.TaskName, U.Username, TI.StartDate, TI.EndDate, TI.Status
from TaskInstances TI
join Tasks T on T.TaskID = TI.TaskID
join Users U on U.UserID = TI.UserID
where U.Username = 'User_Name' and TI.StartDate >= 'Enter_the_date_Begin' and TI.StartDate < 'Enter_the_date_End'
AND TI.TaskID = @TaskID
order by TI.StartDate
