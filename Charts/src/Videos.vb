''' <summary>
''' Video holds the catalogue data for one video. VideoIndexItem wraps a Video with its file name,
''' download and restore URL paths, transaction IDs, status codes and file hash. Both expose public
''' fields, set by a full constructor or one by one after an empty constructor.
''' </summary>
Public Class Video

    Public Code As String
    Public Name As String
    Public Category As String
    Public Size As Long
    Public Length As Integer
    Public Version As Integer
    ''' <summary>
    ''' Stays 0 when the empty constructor is used; the full constructor overwrites it with the
    ''' value passed.
    ''' </summary>
    Public VersionRestore As Integer = 0
    Public VDate As String
    Public Comments As String
    Public Author As String
    Public DVDName As String
    Public DVDURL As String
    Public Local As Boolean     ' Whether the associated file is in the local hard drive.
    Public LatestVersion As Integer ' Latest version of the index.
    Public IsStreaming As Boolean

    ''' <summary>
    ''' The size is passed as an Integer and widened into the Long Size field, so sizes set here
    ''' stay within Integer range; larger sizes must be assigned to the field directly.
    ''' intLatestVersion comes before blLocal, the reverse of the field order.
    ''' </summary>
    Public Sub New(ByVal strVideoCode As String, ByVal strVideoName As String, ByVal strCategory As String, ByVal intVideoSize As Integer, ByVal intVideoLength As Integer, ByVal intVideoVersion As Integer, ByVal intVideoVersionRestore As Integer, ByVal strVideoDate As String, ByVal strComments As String, ByVal strAuthor As String, ByVal strVideoDVDName As String, ByVal strVideoDVDURL As String, ByVal intLatestVersion As Integer, ByVal blLocal As Boolean, ByVal blIsStreaming As Boolean)
        Code = strVideoCode
        Name = strVideoName
        Category = strCategory
        Size = intVideoSize
        Length = intVideoLength
        Version = intVideoVersion
        VersionRestore = intVideoVersionRestore
        VDate = strVideoDate
        Comments = strComments
        Author = strAuthor
        DVDName = strVideoDVDName
        DVDURL = strVideoDVDURL
        Local = blLocal
        LatestVersion = intLatestVersion
        IsStreaming = blIsStreaming
    End Sub

    ' Empty constuctor
    Public Sub New()

    End Sub

End Class

Public Class VideoIndexItem
    ' The Video
    Public Video As Video
    ' The URL path of the file
    Public FileName As String
    Public FileURLPath As String
    Public FileURLPathRestore As String
    Public TransactionOriginIDNew As Integer
    Public TransactionOriginIDUpdate As Integer
    Public TransactionOriginIDRestore As Integer
    ''' <summary>
    ''' Unlike the three transaction fields above, this one is set by neither constructor.
    ''' </summary>
    Public TransactionOriginID As Integer
    Public InstallStatus As Char
    Public PaymentStatus As Char
    ' File Hash for corruption check
    Public FileHash As String
    ' Determine if the video is going to be a streaming video.
    Public IsStreaming As Boolean

    ''' <summary>
    ''' Leaves TransactionOriginID at 0 and InstallStatus and PaymentStatus at the null character,
    ''' so callers must set them afterwards. The IsStreaming passed here is stored apart from
    ''' vid.IsStreaming and is not kept in step with it.
    ''' </summary>
    Public Sub New(ByVal vid As Video, ByVal strFileName As String, ByVal strFileURLPath As String, ByVal strFileURLPathRestore As String, ByVal intTransactionOriginIDNew As Integer, ByVal intTransactionOriginIDUpdate As Integer, ByVal intTransactionOriginIDRestore As Integer, ByVal strFileHash As String, ByVal blIsStreaming As Boolean)
        Me.Video = vid
        FileName = strFileName
        FileURLPath = strFileURLPath
        FileURLPathRestore = strFileURLPathRestore
        TransactionOriginIDNew = intTransactionOriginIDNew
        TransactionOriginIDUpdate = intTransactionOriginIDUpdate
        TransactionOriginIDRestore = intTransactionOriginIDRestore
        FileHash = strFileHash
        IsStreaming = blIsStreaming
    End Sub

    Public Sub New()

    End Sub

End Class
