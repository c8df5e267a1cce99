' The tests share process-wide state (My.Settings files, MONO_EVENTLOG_TYPE), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
