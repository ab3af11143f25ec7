' The tests share the program's module state and the interface stand-in, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
