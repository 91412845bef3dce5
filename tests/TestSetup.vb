' The program keeps its state in ModuleManager, shared by every test: run them one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
