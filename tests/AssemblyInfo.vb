' The forms of the tests share one X display and the device stand-in: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
