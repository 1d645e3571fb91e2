select I.object_id,
    case when S.avg_fragmentation_in_percent > 30 then 'Rebuild' when S.avg_fragmentation_in_percent > 5 then 'Reorganize' else 'No Action' end,
    object_name(I.object_id), I.name, S.avg_fragmentation_in_percent, S.page_count
from sys.dm_db_index_physical_stats(db_id(), null, null, null, 'LIMITED') S
join sys.indexes I on I.object_id = S.object_id and I.index_id = S.index_id
where I.name is not null
order by S.avg_fragmentation_in_percent desc
