-- The values of the card variables; LastVersion is 1 on the values of the last version (Ax_LastVariableVersion).
CREATE VIEW Ax_VariableValue AS
select V.VariableID, V.DocumentID, V.ConfigurationID, V.RevisionNo, V.ValueText, V.ValueCache, V.ValueFloat,
    case when V.RevisionNo = L.RevisionNo then 1 else 0 end as LastVersion
from VariableValue V, Ax_LastVariableVersion L
where V.VariableID = L.VariableID and V.DocumentID = L.DocumentID and V.ConfigurationID = L.ConfigurationID
