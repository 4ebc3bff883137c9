' The forms share one display and one settings file, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
