' The tests share the program's static data paths and settings and one display: they run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
