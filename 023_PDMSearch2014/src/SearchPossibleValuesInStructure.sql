-- The values of one variable among the documents of a structure.
-- MesRefs: the referenced documents as (position, DocumentID) rows; MonId: the variable's ID;
-- MesCrit: the earlier criteria, each an "intersect/union select DocumentID ..." fragment.
select distinct Valuecache from Ax_VariableValue
where VariableID = 'MonId' and LastVersion = 1 and DocumentID in (
    select R.DocumentID from (values 'MesRefs') as R(Position, DocumentID)
    'MesCrit'
)
