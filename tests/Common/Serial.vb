' The programs' forms share Application.OpenForms and the default instances: test classes run one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
