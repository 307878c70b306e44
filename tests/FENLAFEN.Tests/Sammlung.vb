<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>All tests share the program's globals, so they run one after another in one collection.</summary>
<CollectionDefinition("Programm")>
Public Class ProgrammSammlung
End Class
