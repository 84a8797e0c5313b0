' UserSecurity keeps its database in a Shared field, so the test classes run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
