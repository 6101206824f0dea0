' The program keeps its state in shared module fields and its forms on one thread, so the tests
' run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
