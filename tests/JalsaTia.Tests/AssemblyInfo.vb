' The add-in keeps its state in Shared members and modules, as it does inside Excel: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
