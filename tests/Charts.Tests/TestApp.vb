Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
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

''' <summary>
''' An HttpListener on a free port of 127.0.0.1 that hands each request to a handler on a background
''' thread and then closes the response, until it is disposed. strDomain has no trailing slash, as
''' the program's strServerDomain.
''' </summary>
Public Class LocalServer
    Implements IDisposable

    Public ReadOnly strDomain As String = "http://127.0.0.1:" & FreePort()
    Private objListener As New HttpListener
    Private fnAnswer As Action(Of HttpListenerContext)

    Public Sub New(ByVal fnAnswer As Action(Of HttpListenerContext))
        Me.fnAnswer = fnAnswer
        objListener.Prefixes.Add(strDomain & "/")
        objListener.Start()
        Dim objThread As New Thread(AddressOf Serve)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Public Shared Function FreePort() As Integer
        Dim objPort As New TcpListener(IPAddress.Loopback, 0)
        objPort.Start()
        FreePort = CType(objPort.LocalEndpoint, IPEndPoint).Port
        objPort.Stop()
    End Function

    Private Sub Serve()
        Do
            Try
                Dim objContext As HttpListenerContext = objListener.GetContext()
                fnAnswer(objContext)
                objContext.Response.Close()
            Catch ex As Exception
                If Not objListener.IsListening Then Return
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        objListener.Close()
    End Sub
End Class
