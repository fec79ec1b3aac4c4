' The tests drive WinForms windows and answer their dialogs from timers: they run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
