' The two test classes each install their database with the same login: they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
