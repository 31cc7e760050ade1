' The tests open windows and message boxes, which must not run on several threads at once.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
