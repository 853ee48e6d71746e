' Each test starts the program in a child run on the same display; one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
