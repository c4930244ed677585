' The tests create forms and a shared settings folder: they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
