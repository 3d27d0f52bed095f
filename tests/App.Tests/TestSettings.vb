' The tests share the program's modules (BuildTables, BuilderUI, My.Settings) and its windows, so
' they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
