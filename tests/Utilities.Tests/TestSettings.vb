' Zip.Create starts a process; Mono's fork can crash the test host while other test threads
' load assemblies, so the tests of this assembly run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
