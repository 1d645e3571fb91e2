-- The states of the documents of a structure (MesRefs, MesCrit as in SearchPossibleValuesInStructure.sql).
select distinct S.Name From Status S, Documents D
where D.CurrentStatusID = S.StatusID and D.DocumentID in (
    select R.DocumentID from (values 'MesRefs') as R(Position, DocumentID)
    'MesCrit'
)
