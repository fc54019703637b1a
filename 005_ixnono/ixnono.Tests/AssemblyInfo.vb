' フォームのテストは Application.OpenForms を共有するため、並行して走らせない。
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
