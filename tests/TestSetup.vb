' The tests share CurrentModel, the settings and the forms' default instances, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
