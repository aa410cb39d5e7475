''' <summary>
''' Enroute Chart Index Item
''' </summary>
''' <remarks>Used to keep track of enroute charts while navigating around the index</remarks>
Public Class EnrouteChartIndexItem
    Implements ICloneable

    Public ChartCode As String
    Public ChartRegion As String
    Public ChartName As String
    Public BatchNumber As Integer
    ''' <summary>
    ''' Defaults to 0, so an instance made with the parameterless constructor has no restore batch
    ''' until one is assigned.
    ''' </summary>
    Public BatchNumberRestore As Integer = 0
    Public FileName As String
    Public FileURLPath As String
    Public FileURLPathRestore As String
    Public TransactionOriginIDNew As Integer
    Public TransactionOriginIDUpdate As Integer
    Public TransactionOriginIDRestore As Integer
    ''' <summary>
    ''' TransactionOriginID, InstallStatus and PaymentStatus are not set by the full constructor.
    ''' They keep their defaults (0 and Chr(0)) until a caller assigns them directly or copies them
    ''' through Clone.
    ''' </summary>
    Public TransactionOriginID As Integer
    Public InstallStatus As Char
    Public PaymentStatus As Char
    Public FileHash As String

    ''' <summary>
    ''' Sets twelve of the fifteen fields from its arguments, in declaration order.
    ''' TransactionOriginID, InstallStatus and PaymentStatus are left for callers to fill in.
    ''' </summary>
    Public Sub New(ByVal ChartCode As String, _
                   ByVal ChartRegion As String, _
                   ByVal ChartName As String, _
                   ByVal BatchNumber As Integer, _
                   ByVal BatchNumberRestore As Integer, _
                   ByVal FileName As String, _
                   ByVal FileURLPath As String, _
                   ByVal FileURLPathRestore As String, _
                   ByVal TransactionOriginIDNew As Integer, _
                   ByVal TransactionOriginIDUpdate As Integer, _
                   ByVal TransactionOriginIDRestore As Integer, _
                   ByVal FileHash As String)

        Me.ChartCode = ChartCode
        Me.ChartRegion = ChartRegion
        Me.ChartName = ChartName
        Me.BatchNumber = BatchNumber
        Me.BatchNumberRestore = BatchNumberRestore
        Me.FileName = FileName
        Me.FileURLPath = FileURLPath
        Me.FileURLPathRestore = FileURLPathRestore
        Me.TransactionOriginIDNew = TransactionOriginIDNew
        Me.TransactionOriginIDUpdate = TransactionOriginIDUpdate
        Me.TransactionOriginIDRestore = TransactionOriginIDRestore
        Me.FileHash = FileHash
    End Sub

    ''' <summary>
    ''' Leaves every field at its default. Clone relies on it to get an empty instance before
    ''' copying values across.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies all fifteen fields, including the three the full constructor skips. Only references
    ''' are copied, so the strings are shared, which is harmless because strings are immutable. The
    ''' result is typed Object, so callers must cast it back to EnrouteChartIndexItem.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim c As New EnrouteChartIndexItem

        c.ChartCode = Me.ChartCode
        c.ChartRegion = Me.ChartRegion
        c.ChartName = Me.ChartName
        c.BatchNumber = Me.BatchNumber
        c.BatchNumberRestore = Me.BatchNumberRestore
        c.FileName = Me.FileName
        c.FileURLPath = Me.FileURLPath
        c.FileURLPathRestore = Me.FileURLPathRestore
        c.TransactionOriginIDNew = Me.TransactionOriginIDNew
        c.TransactionOriginIDUpdate = Me.TransactionOriginIDUpdate
        c.TransactionOriginIDRestore = Me.TransactionOriginIDRestore
        c.TransactionOriginID = Me.TransactionOriginID
        c.InstallStatus = Me.InstallStatus
        c.PaymentStatus = Me.PaymentStatus
        c.FileHash = Me.FileHash

        Return c
    End Function
End Class
