' All tests share one UI thread and one main window.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
