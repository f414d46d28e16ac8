Imports Xunit

' The tests share the program's statics (company connection, settings) and its windows: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
