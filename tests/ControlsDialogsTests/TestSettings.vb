' Forms are made on the test's thread; the tests of this assembly run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
