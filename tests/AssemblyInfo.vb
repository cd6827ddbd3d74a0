' The tests share one database, the machine's server settings and the user's client settings.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
