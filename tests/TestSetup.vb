' Shared by the tests: they run one at a time (the program keeps its state in module globals),
' and the "Database" ones after the program's own first-run start (mdlStartUp.StartUp reads
' Resources\ServerName.ini beside the runner and restores TPVSETUP and TPVDEMO on the SQL Server
' stand-in that tests/run starts).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("Database")>
Public Class DatabaseCollection
    Implements ICollectionFixture(Of FirstRun)
End Class

Public Class FirstRun
    Public Sub New()
        mdlStartUp.StartUp()
        DataBaseName = "TPVDEMO"
    End Sub
End Class
