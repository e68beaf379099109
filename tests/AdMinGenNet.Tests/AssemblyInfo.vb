' The program keeps its connection and user in modules: tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
