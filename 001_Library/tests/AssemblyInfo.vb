' Windows Forms under Mono wants its windows made on one thread at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
