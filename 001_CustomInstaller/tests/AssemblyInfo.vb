' The tests share the installer's module flags and the registry, so they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
