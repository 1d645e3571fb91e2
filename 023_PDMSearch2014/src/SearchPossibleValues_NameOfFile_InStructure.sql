-- The file names of the documents of a structure (MesRefs, MesCrit as in SearchPossibleValuesInStructure.sql).
select distinct D.Filename From Documents D
where D.DocumentID in (
    select R.DocumentID from (values 'MesRefs') as R(Position, DocumentID)
    'MesCrit'
)
