declare @VariableName nvarchar(255) = 'Variable_Name'
;with K as (
    select DOC.DocumentID,
        case when @VariableName = 'Variable' + '_Name' then DOC.Filename
        else (select top 1 VV.ValueCache from AX_VariableValue VV, Variable V
              where VV.DocumentID = DOC.DocumentID and VV.VariableID = V.VariableID and V.VariableName = @VariableName and VV.LastVersion = 1) end as ValueText
    from Documents DOC
    where DOC.Deleted = 0 --Extensions
)
select D.DocumentID, D.DocumentName, D.DocumentPath, K.ValueText
--Variables
from K
join Ax_DocumentsProjects D on D.DocumentID = K.DocumentID
where K.ValueText is not null --EmptyValue
and K.ValueText in (select ValueText from K group by ValueText having count(*) > 1)
order by K.ValueText, D.DocumentPath
