Imports Xunit

' The programs' forms and module state are shared, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
