' InfoManager.Current is one instance for the program; the tests that configure it run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
