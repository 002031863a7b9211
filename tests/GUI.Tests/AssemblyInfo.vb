Imports Xunit

' Windows Forms controls are made and shown in every test; they must not run on two threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
