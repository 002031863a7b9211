' Windows Forms drawing under Mono is not safe across threads, so the test classes run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
