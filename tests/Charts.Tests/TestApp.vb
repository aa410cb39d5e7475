Imports Charts

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Brings the program up once per test run the way Sub Main and Main_Load do, in a fresh folder:
''' the paths Init derives from AppPath, the main window, and the database steps of Main_Load.
''' The database connection string is fixed at first use, so every test shares this folder.
''' </summary>
Public Module TestApp

    Private blStarted As Boolean = False

    Public ReadOnly Property AppPath As String
        Get
            Return Init.strAppPath
        End Get
    End Property

    Public Sub Start()
        If blStarted Then Return
        blStarted = True
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), "charts-tests-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(strRoot)
        Init.strAppPath = strRoot
        Init.strDataPath = strRoot & "data\"
        Init.strLogPath = strRoot & "logfiles\"
        Init.strDownloadPath = strRoot & "download\"
        Init.Framework = New FormMain
        ModFileHandler.CheckLegacyDatabase()
        ModFileHandler.CheckDefaultDatabase()
        ModFileHandler.CheckDirectories()
        ModApplicationHandler.PerformDatabaseModifications()
        ModApplicationHandler.SetEditionSpecificVariables()
    End Sub

End Module
