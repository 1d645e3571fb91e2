-- The last version in which each variable of each document and configuration has a value.
CREATE VIEW Ax_LastVariableVersion AS
select VariableID, DocumentID, ConfigurationID, max(RevisionNo) as RevisionNo
from VariableValue
group by VariableID, DocumentID, ConfigurationID
