select V.VariableID, V.VariableName, C.Name, CC.Caption
from Variable V
join CardControls CC on CC.VariableID = V.VariableID
join Cards C on C.CardID = CC.CardID
order by V.VariableName, C.Name
