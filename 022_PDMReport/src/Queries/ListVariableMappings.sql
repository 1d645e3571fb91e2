select V.VariableID, V.VariableName, A.BlockName, A.AttributeName, A.Extensions
from Variable V
left join VariableAttributes A on A.VariableID = V.VariableID
order by V.VariableName
