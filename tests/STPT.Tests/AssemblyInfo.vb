' The library keeps the open database and the last error number in module-wide fields, so tests
' run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
