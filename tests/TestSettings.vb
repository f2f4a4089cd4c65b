' The program keeps its state in shared globals (database, teacher, year, term), so the test
' classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
