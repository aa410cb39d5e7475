' Reads and writes the application's OLE DB database for enroute charts, videos, airports,
' download history and saved airport-chart view settings, and fills the video tree on the
' Framework form. Each routine opens its own connection from strCon, runs one command and closes
' that connection. String values are bound to positional "?" parameters, while numbers and
' Booleans are written straight into the SQL text. PrintVideoList merges installed videos with the
' online index, groups them under bold parent nodes, tags each leaf with a Video object, and then
' reselects the video that was selected before. On any runtime error, control jumps to a handler
' that calls DisplayUserDialog with the routine name and the Err number and description.
Imports System.Data.OleDb
Imports TallComponents.PDF
Imports XPTable
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Module ModDatabaseHandler

#Region "ENROUTE CHART INSERT"

    ''' <summary>
    ''' Overwrites the row whose chartCode equals strChartCode. Because chartCode is also set from
    ''' objEnrouteChart.ChartCode, passing an old code here and a new code in the object renames the
    ''' record. For example, strChartCode "X1" with ChartCode "X2" moves the row keyed X1 to key X2.
    ''' </summary>
    Public Sub UpdateEnrouteChart(ByVal strChartCode As String, ByVal objEnrouteChart As EnrouteChart)
        On Error GoTo errorhandler

        'Update record
        Dim strSQL As String = "UPDATE tblEnrouteChart SET " & _
                               "chartCode = ?, " & _
                               "chartRegion = ?, " & _
                               "chartName = ?, " & _
                               "batchNumber = " & objEnrouteChart.BatchNumber & " " & _
                               "WHERE chartCode = ?"

        ' OLE DB ignores parameter names and binds "?" placeholders strictly in the order they are
        ' added. The four AddWithValue calls must therefore follow the SQL: the three SET values
        ' first, then the WHERE key. BatchNumber is not a parameter; it is already part of the SQL
        ' text.
        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' If(x, "") binds an empty string in place of a property that is Nothing, so a missing
            ' value is stored as "" rather than as a null.
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartCode, ""))
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartRegion, ""))
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartName, ""))
            ' Binds the key of the row being changed, which may differ from the new chart code
            ' bound first.
            .Parameters.AddWithValue("?", If(strChartCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
' Reached from any failing statement after On Error GoTo. The message passed to DisplayUserDialog
' calls the error fatal, and the routine name tags the log text.
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateEnrouteChart", True, "Critical database error [UpdateEnrouteChart]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
#End Region

#Region "VIDEO HANDLING"
    ''' <summary>
    ''' Created anew and disposed on every PrintVideoList rebuild, and assigned as NodeFont to every
    ''' parent or leaf node in the tree.
    ''' </summary>
    Private fntVideoLeaf As Font 'Shared regular font for video leaf nodes
    Private fntVideoGroup As Font 'Shared bold font for video group nodes
    ''' <summary>
    ''' Returns True when at least one tblVideo row carries the given code, as judged by HasRows.
    ''' Read only moves onto that row; no column value is used.
    ''' </summary>
    Public Function VideoExists(ByVal strVideoCode As String) As Boolean
        On Error GoTo errorhandler

        Dim strSQL As String = "SELECT videoCode FROM tblVideo WHERE videoCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' A code of Nothing is bound as "", so it can only match rows whose code is empty.
            .Parameters.AddWithValue("?", If(strVideoCode, ""))

            'Make connection
            objDatabaseDataReader = objDatabaseConnection.ExecuteReader
        End With

        If objDatabaseDataReader.HasRows Then
            'Read first record
            objDatabaseDataReader.Read()

            VideoExists = True
        Else
            VideoExists = False
        End If

        objDatabaseDataReader.Close()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        Exit Function
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "VideoExists", True, "Critical database error [VideoExists]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Inserts one tblVideo row. The eight string fields use placeholders in column order (code,
    ''' category, name, date, comments, author, DVD name, DVD URL). Version, Size, Length and
    ''' IsStreaming are written into the SQL text between them, so the parameters below must follow
    ''' the placeholder order and skip those literal columns.
    ''' </summary>
    Public Sub CreateVideo(ByVal objVideo As Video)
        On Error GoTo errorhandler

        Dim strSQL As String = "INSERT INTO tblVideo " & _
                               "(videoCode, videoCategory, videoName, videoVersion, videoSize, videoLength, videoDate, videoComments, videoAuthor, videoDVDName, videoDVDURL, isStreaming) " & _
                               "VALUES " & _
                               "(?, " & _
                               "?, " & _
                               "?, " & _
                               "" & objVideo.Version & ", " & _
                               "" & objVideo.Size & ", " & _
                               "" & objVideo.Length & ", " & _
                               "?, " & _
                               "?, " & _
                               "?, " & _
                               "?, " & _
                               "?, " & _
                               "" & objVideo.IsStreaming & ")"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' These eight calls match the eight placeholders one for one; adding a column means
            ' inserting its parameter at the same position.
            .Parameters.AddWithValue("?", If(objVideo.Code, ""))
            .Parameters.AddWithValue("?", If(objVideo.Category, ""))
            .Parameters.AddWithValue("?", If(objVideo.Name, ""))
            ' VDate is bound like the text fields and becomes "" when it is Nothing.
            .Parameters.AddWithValue("?", If(objVideo.VDate, ""))
            .Parameters.AddWithValue("?", If(objVideo.Comments, ""))
            .Parameters.AddWithValue("?", If(objVideo.Author, ""))
            .Parameters.AddWithValue("?", If(objVideo.DVDName, ""))
            .Parameters.AddWithValue("?", If(objVideo.DVDURL, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "CreateVideo", True, "Critical database error [CreateVideo]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Uses the same column layout as CreateVideo. objVideo.Code becomes the new videoCode, while
    ''' strVideoCode selects the row to change, so a video can be re-coded in place.
    ''' </summary>
    Public Sub UpdateVideo(ByVal strVideoCode As String, ByVal objVideo As Video)
        On Error GoTo errorhandler

        'Update record
        Dim strSQL As String = "UPDATE tblVideo SET " & _
                               "videoCode = ?, " & _
                               "videoCategory = ?, " & _
                               "videoName = ?, " & _
                               "videoVersion = " & objVideo.Version & ", " & _
                               "videoSize = " & objVideo.Size & ", " & _
                               "videoLength = " & objVideo.Length & ", " & _
                               "videoDate = ?, " & _
                               "videoComments = ?, " & _
                               "videoAuthor = ?, " & _
                               "videoDVDName = ?, " & _
                               "videoDVDURL = ?, " & _
                               "isStreaming = " & objVideo.IsStreaming & " " & _
                               "WHERE videoCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objVideo.Code, ""))
            .Parameters.AddWithValue("?", If(objVideo.Category, ""))
            .Parameters.AddWithValue("?", If(objVideo.Name, ""))
            .Parameters.AddWithValue("?", If(objVideo.VDate, ""))
            .Parameters.AddWithValue("?", If(objVideo.Comments, ""))
            .Parameters.AddWithValue("?", If(objVideo.Author, ""))
            .Parameters.AddWithValue("?", If(objVideo.DVDName, ""))
            .Parameters.AddWithValue("?", If(objVideo.DVDURL, ""))
            ' The ninth parameter fills the WHERE placeholder, which comes last in the SQL text.
            .Parameters.AddWithValue("?", If(strVideoCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateVideo", True, "Critical database error [UpdateVideo]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' The grouping value serves as the ORDER BY column and as the reader column whose text labels
    ''' each parent node, so it must name a column of the result set. Only videoCategory,
    ''' videoAuthor and videoDate tick a menu item below; any other value leaves all three unticked.
    ''' </summary>
    Public Sub PrintVideoList(Optional ByVal grouping As String = "videoCategory")
        On Error GoTo errorhandler

        ' Set to True here, so the online-index part of the query is always appended.
        Dim includeOnlineItems As Boolean = True 'Flag for displaying online videos
        'Reset menu selection
        Framework.CategoryToolStripMenuItem.Checked = False
        Framework.AuthorToolStripMenuItem.Checked = False
        Framework.ReleaseDateToolStripMenuItem.Checked = False

        'Set menu selection
        If grouping = "videoCategory" Then
            Framework.CategoryToolStripMenuItem.Checked = True
        ElseIf grouping = "videoAuthor" Then
            Framework.AuthorToolStripMenuItem.Checked = True
        ElseIf grouping = "videoDate" Then
            Framework.ReleaseDateToolStripMenuItem.Checked = True
        End If

        ' Starts at -1 so the first row always opens a parent. Without it, a first group value of
        ' "" would equal the initial grpPrevious, and no parent would exist for the leaf.
        Dim intParentIndex As Integer = -1 'Index of parent node
        Dim isInQueue As Boolean = False 'Is the file currently in download queue?

        Dim grpValue, grpPrevious As String 'Grouping values (for parent nodes)

        grpPrevious = ""
        Dim localVideo As Video = Nothing
        Dim selectedVideo As Video = Nothing

        isInQueue = False

        'Collect video data
        Dim strSQL As String = "SELECT v.videoCode, v.videoCategory, v.videoName, v.videoSize, videoLength, videoVersion, videoAuthor, videoDate, " & _
                               "videoDVDName, videoDVDURL, True as isLocal, " & _
                               "(SELECT ii.videoVersion FROM tblVideoOnlineIndex ii WHERE v.videoCode = ii.videoCode) AS latestVersion, " & _
                               "v.isStreaming, " & _
                               "(SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = v.videoCode AND d.downloadType = 'VID') AS isInDLQueue " & _
                               "FROM tblVideo AS v "

        'If requested, show online-only videos as well
        If includeOnlineItems Then
            ' The first SELECT lists installed videos. It takes latestVersion from the online
            ' index (null when the code is absent there) and counts the 'VID' rows in tblDownload
            ' for each code. This second SELECT adds online-index videos whose code has no
            ' tblVideo row (COUNT = 0), with isLocal False and latestVersion equal to their own
            ' version, so a code in both tables is listed once, as its local row.
            strSQL &= "UNION " & _
                      "SELECT voi.videoCode, voi.videoCategory, voi.videoName, voi.videoSize, voi.videoLength, voi.videoVersion, voi.videoAuthor, voi.videoDate, " & _
                      "voi.videoDVDName, voi.videoDVDURL, False AS isLocal, voi.videoVersion AS latestVersion, " & _
                      "voi.isStreaming, " & _
                      "(SELECT COUNT(d.downloadID) FROM tblDownload d WHERE d.externalID = voi.videoCode AND d.downloadType = 'VID') AS isInDLQueue " & _
                      "FROM tblVideoOnlineIndex AS voi " & _
                      "WHERE (SELECT COUNT(vv.videoCode) FROM tblVideo vv WHERE vv.videoCode = voi.videoCode) = 0 "
        End If

        'Order
        strSQL &= " ORDER BY " & grouping & ", videoName"

        ' The ORDER BY covers the whole union, sorting by the grouping column and then by name.
        ' The loop below depends on this: a new parent is opened whenever the group value changes,
        ' so equal values must be adjacent.
        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader
        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            'Make connection
            objDatabaseDataReader = .ExecuteReader
        End With

        Dim objNode As TreeNode

        ' The selection is captured before Nodes.Clear discards the tree. Parent nodes carry Tag
        ' Nothing, so only a selected leaf is remembered.
        If Framework.TreeViewVideos.SelectedNode IsNot Nothing Then
            If TypeOf Framework.TreeViewVideos.SelectedNode.Tag Is Video Then
                selectedVideo = DirectCast(Framework.TreeViewVideos.SelectedNode.Tag, Video)
            End If
        End If

        'List videos
        Framework.TreeViewVideos.BeginUpdate()
        ' Clearing first means no node still refers to the fonts disposed on the next lines.
        Framework.TreeViewVideos.Nodes.Clear()
        If fntVideoLeaf IsNot Nothing Then fntVideoLeaf.Dispose()
        ' Both fonts are built from the TreeView's current font each time, so a change to the
        ' control font is picked up on the next rebuild.
        fntVideoLeaf = New Font(Framework.TreeViewVideos.Font, FontStyle.Regular)
        If fntVideoGroup IsNot Nothing Then fntVideoGroup.Dispose()
        fntVideoGroup = New Font(Framework.TreeViewVideos.Font, FontStyle.Bold)
        grpPrevious = ""
        While objDatabaseDataReader.Read()
            'Does the current row start a new batch?
            grpValue = objDatabaseDataReader(grouping).ToString

            ' For rows grouped A, A, B, the index goes from -1 to 0 on the first A, stays 0 on the
            ' second A, and becomes 1 on B. Parents are appended at the root, so intParentIndex
            ' always points at the last root node.
            If Not grpValue = grpPrevious OrElse intParentIndex = -1 Then
                'If so, create a parent note to group children
                intParentIndex += 1

                objNode = New TreeNode
                objNode.NodeFont = fntVideoGroup
                objNode.Tag = Nothing
                objNode.ImageIndex = 15
                objNode.SelectedImageIndex = 16
                ' The trailing spaces widen the label, so the bold text is less likely to be
                ' clipped when the control sizes the node with its regular font.
                objNode.Text = grpValue & "          "

                'Add node
                Framework.TreeViewVideos.Nodes.Add(objNode)

                objNode = Nothing
            End If

            'Create Video object from current row
            localVideo = New Video
            ' isLocal is True for tblVideo rows and False for online-index rows, as set by the two
            ' SELECTs.
            localVideo.Local = CBool(objDatabaseDataReader("isLocal"))
            localVideo.Code = objDatabaseDataReader("videoCode").ToString
            localVideo.Category = objDatabaseDataReader("videoCategory").ToString
            localVideo.Name = objDatabaseDataReader("videoName").ToString
            ' Comments is not part of the query, so list entries always carry an empty comment.
            localVideo.Comments = ""
            localVideo.Author = objDatabaseDataReader("videoAuthor").ToString
            localVideo.DVDName = objDatabaseDataReader("videoDVDName").ToString
            localVideo.DVDURL = objDatabaseDataReader("videoDVDURL").ToString
            ' CInt and CLng raise an error on a DBNull length, size or version, which sends
            ' control to errorhandler.
            localVideo.Length = CInt(objDatabaseDataReader("videoLength"))
            localVideo.Size = CLng(objDatabaseDataReader("videoSize"))
            localVideo.Version = CInt(objDatabaseDataReader("videoVersion"))

            ' A null isStreaming is read as False, so videos that lack the flag show as not
            ' streaming.
            If IsDBNull(objDatabaseDataReader("isStreaming")) Then
                localVideo.IsStreaming = False
            Else
                localVideo.IsStreaming = CBool(objDatabaseDataReader("isStreaming"))
            End If


            ' latestVersion is null for an installed video missing from the online index. It is
            ' stored as 0, which selects the "not on the server" icon below.
            If Not IsDBNull(objDatabaseDataReader("latestVersion")) Then
                localVideo.LatestVersion = CInt(objDatabaseDataReader("latestVersion"))
            Else
                localVideo.LatestVersion = 0
            End If

            ' isInDLQueue is a row count. CBool turns any nonzero count into True; for example, 2
            ' queued downloads give True and 0 gives False.
            isInQueue = CBool(objDatabaseDataReader("isInDLQueue"))

            'Create child (leaf) node
            Dim objLeafNode As TreeNode = New TreeNode
            objLeafNode.NodeFont = fntVideoLeaf

            ' And binds tighter than Or, so the test reads (blocked demo access without legacy
            ' access) or (no subscription and not local). This case is checked before the queue
            ' and version cases.
            If BlockedDemoAccess(localVideo) And Not GrantLegacyAccess(localVideo) Or _
               ((Not Framework.blSubscription) And (Not localVideo.Local)) Then
                objLeafNode.ImageIndex = 63
                objLeafNode.SelectedImageIndex = 63
            ElseIf isInQueue Then
                objLeafNode.ImageIndex = 55
                objLeafNode.SelectedImageIndex = 55
            ElseIf Not localVideo.Local Then
                objLeafNode.ImageIndex = 39
                objLeafNode.SelectedImageIndex = 39
            Else
                ' For an installed video with Version 2: a LatestVersion of 3 gives index 57, 0
                ' gives index 2, and 2 (or anything from 1 up to 2) gives index 56.
                If localVideo.LatestVersion > localVideo.Version Then
                    objLeafNode.ImageIndex = 57
                    objLeafNode.SelectedImageIndex = 57
                ElseIf localVideo.LatestVersion = 0 Then 'Video code does not exist on the server
                    objLeafNode.ImageIndex = 2
                    objLeafNode.SelectedImageIndex = 2
                Else
                    objLeafNode.ImageIndex = 56
                    objLeafNode.SelectedImageIndex = 56
                End If
            End If

            objLeafNode.Tag = localVideo
            objLeafNode.Text = localVideo.Name

            If isInQueue Then
                ' The suffix is added after Text has been set from the name, so the stored Video
                ' name stays unchanged.
                objLeafNode.Text = objLeafNode.Text & " - downloading..."
            End If

            ' Naming the leaf by video code gives each leaf a key that can be searched in the node
            ' collections.
            objLeafNode.Name = localVideo.Code

            'Add to node collection of parent node
            Framework.TreeViewVideos.Nodes(intParentIndex).Nodes.Add(objLeafNode)

            objLeafNode = Nothing

            'Next row
            grpPrevious = grpValue
        End While

        'Close connection
        objDatabaseDataReader.Close()
        ' Expanding before EndUpdate lets the tree repaint once, fully expanded, instead of once
        ' per node.
        Framework.TreeViewVideos.ExpandAll()


        Framework.TreeViewVideos.EndUpdate()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        ' LocateVideo receives the Video captured before the rebuild. Otherwise, the first group
        ' is scrolled into view when the tree has any nodes.
        If Not selectedVideo Is Nothing Then
            LocateVideo(selectedVideo)
        Else
            'Expand first node
            If Framework.TreeViewVideos.Nodes.Count > 0 Then
                Framework.TreeViewVideos.Nodes(0).EnsureVisible()
            End If
        End If
        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "PrintVideos", True, "Critical database error [PrintVideos]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Looks only in tblVideo and returns Nothing when no row matches. The online index is not
    ''' consulted, so LatestVersion is set equal to Version. The date column is not selected, so
    ''' VDate stays unset, and Comments is "".
    ''' </summary>
    Function GetVideoByVideoCode(ByVal strVideoCode As String) As Video
        On Error GoTo errorhandler

        Dim localVideo As Video = Nothing

        Dim strSQL As String = "SELECT v.videoCode, v.videoCategory, v.videoName, v.videoSize, videoLength, videoVersion, videoAuthor, " & _
                               "videoDVDName, videoDVDURL, True as isLocal, isStreaming " & _
                               "FROM tblVideo AS v WHERE v.videoCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader
        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strVideoCode, ""))

            'Make connection
            objDatabaseDataReader = .ExecuteReader
        End With

        If objDatabaseDataReader.HasRows Then
            objDatabaseDataReader.Read()

            localVideo = New Video
            localVideo.Local = CBool(objDatabaseDataReader("isLocal"))
            localVideo.Code = objDatabaseDataReader("videoCode").ToString
            localVideo.Category = objDatabaseDataReader("videoCategory").ToString
            localVideo.Name = objDatabaseDataReader("videoName").ToString
            localVideo.Comments = ""
            localVideo.Author = objDatabaseDataReader("videoAuthor").ToString
            localVideo.DVDName = objDatabaseDataReader("videoDVDName").ToString
            localVideo.DVDURL = objDatabaseDataReader("videoDVDURL").ToString
            localVideo.Length = CInt(objDatabaseDataReader("videoLength"))
            localVideo.Size = CLng(objDatabaseDataReader("videoSize"))
            localVideo.Version = CInt(objDatabaseDataReader("videoVersion"))
            ' With LatestVersion equal to Version, a caller comparing the two sees no newer
            ' version for this object.
            localVideo.LatestVersion = localVideo.Version
            ' As in PrintVideoList, a null isStreaming is treated as not streaming.
            If IsDBNull(objDatabaseDataReader("isStreaming")) Then
                localVideo.IsStreaming = False
            Else
                localVideo.IsStreaming = CBool(objDatabaseDataReader("isStreaming"))
            End If
        End If

        'Close and make return value
        objDatabaseDataReader.Close()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        GetVideoByVideoCode = localVideo

        Exit Function
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "GetVideoByVideoCode", True, "Critical database error [GetVideoByVideoCode]: (" & Err.Number & ") " & Err.Description, True)
    End Function
#End Region

#Region "CHART OPERATIONS"
    ''' <summary>
    ''' An aggregate COUNT returns a single row, so the result is that count. The 0 in the else
    ''' branch applies only if no row comes back.
    ''' </summary>
    Public Function NumEnrouteChartsInstalled() As Integer
        On Error GoTo errorhandler

        Dim intResult As Integer 'Return value

        'Collect enroute chart data
        Dim strSQL As String = "SELECT COUNT(chartCode) AS numItems FROM tblEnrouteChart"

        'Make connection
        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader
        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            'Execute command
            objDatabaseDataReader = .ExecuteReader
        End With

        If objDatabaseDataReader.HasRows Then
            objDatabaseDataReader.Read()
            intResult = CInt(objDatabaseDataReader("numItems"))
        Else
            intResult = 0
        End If

        objDatabaseDataReader.Close()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        NumEnrouteChartsInstalled = intResult

        Exit Function
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "NumEnrouteChartsInstalled", True, "Critical database error [NumEnrouteChartsInstalled]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' A filter above 0 counts only airports whose batchNumber is greater than it. The default -1,
    ''' or 0, counts every row.
    ''' </summary>
    Public Function NumAirportsInstalled(Optional intBatchNumberFilter As Integer = -1) As Integer
        On Error GoTo errorhandler

        Dim intResult As Integer 'Return value

        'Collect airport data
        Dim strSQL As String = "SELECT COUNT(icaoCode) AS numItems FROM tblAirport"

        If intBatchNumberFilter > 0 Then
            ' For example, a filter of 3 appends " WHERE batchNumber > 3", so airports in batches
            ' 1 to 3 are excluded from the count.
            strSQL = strSQL & " WHERE batchNumber > " & intBatchNumberFilter
        End If

        'Make connection
        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader
        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            'Execute command
            objDatabaseDataReader = .ExecuteReader
        End With

        If objDatabaseDataReader.HasRows Then
            objDatabaseDataReader.Read()
            intResult = CInt(objDatabaseDataReader("numItems"))
        Else
            intResult = 0
        End If

        objDatabaseDataReader.Close()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        NumAirportsInstalled = intResult

        Exit Function
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "NumAirportsInstalled", True, "Critical database error [NumAirportsInstalled]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Follows the same single-row COUNT pattern as NumEnrouteChartsInstalled, applied to tblVideo.
    ''' </summary>
    Public Function NumVideosInstalled() As Integer
        On Error GoTo errorhandler

        Dim intResult As Integer 'Return value

        'Collect video data
        Dim strSQL As String = "SELECT COUNT(videoCode) AS numItems FROM tblVideo"

        'Make connection
        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand
        Dim objDatabaseDataReader As OleDbDataReader
        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            'Execute command
            objDatabaseDataReader = .ExecuteReader
        End With

        If objDatabaseDataReader.HasRows Then
            objDatabaseDataReader.Read()
            intResult = CInt(objDatabaseDataReader("numItems"))
        Else
            intResult = 0
        End If

        objDatabaseDataReader.Close()
        objDatabaseConnection.Connection.Close()

        objDatabaseConnection = Nothing
        objDatabaseDataReader = Nothing

        NumVideosInstalled = intResult

        Exit Function
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "NumVideosInstalled", True, "Critical database error [NumVideosInstalled]: (" & Err.Number & ") " & Err.Description, True)
    End Function

    ''' <summary>
    ''' Records one download-history row. The type and external ID are bound in that order to the
    ''' two placeholders, and the version is written into the SQL text.
    ''' </summary>
    Public Sub InsertDownloadHistoryItem(ByVal strDownloadType As String, ByVal strExternalID As String, ByVal intVersion As Integer)
        On Error GoTo errorhandler

        Dim strSQL As String = "INSERT INTO tblDownloadHistory (downloadType, externalID, downloadVersion) VALUES (?, ?, " & intVersion & ")"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(strDownloadType, ""))
            .Parameters.AddWithValue("?", If(strExternalID, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "InsertDownloadHistoryItem", True, "Critical database error [InsertDownloadHistoryItem]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' DELETE * is the Access SQL form. With no WHERE clause, every history row is removed.
    ''' </summary>
    Public Sub ClearDownloadHistory()
        On Error GoTo errorhandler

        Dim strSQL As String = "DELETE * FROM tblDownloadHistory"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "ClearDownloadHistory", True, "Critical database error [ClearDownloadHistory]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Removes the tblAirport row with the airport's ICAO code. A code of Nothing is bound as ""
    ''' and so matches only rows with an empty code.
    ''' </summary>
    Public Sub DeleteAirport(ByVal objAirport As Airport)
        On Error GoTo errorhandler

        Dim strSQL As String = "DELETE FROM tblAirport WHERE icaoCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objAirport.ICAOCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteAirport", True, "Critical database error [DeleteAirport]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Deletes by chart code only, so every tblEnrouteChart row sharing that code is removed.
    ''' </summary>
    Public Sub DeleteEnrouteChart(ByVal objEnrouteChart As EnrouteChart)
        On Error GoTo errorhandler

        Dim strSQL As String = "DELETE FROM tblEnrouteChart WHERE chartCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objEnrouteChart.ChartCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteEnrouteChart", True, "Critical database error [DeleteEnrouteChart]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Deletes the tblVideo row by code. Rows for the same code in tblVideoOnlineIndex or
    ''' tblDownload are not touched, and PrintVideoList will then list that code as an online-only
    ''' video if the index still has it.
    ''' </summary>
    Public Sub DeleteVideo(ByVal objVideo As Video)
        On Error GoTo errorhandler

        Dim strSQL As String = "DELETE FROM tblVideo WHERE videoCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objVideo.Code, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "DeleteVideo", True, "Critical database error [DeleteVideo]: (" & Err.Number & ") " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Stores the current view of PageViewerAirportChart (zoom, visible left and top, and the first
    ''' page's orientation) against the chart's code. A document with at least one page must be
    ''' loaded in the viewer; otherwise reading Pages(0) fails and control passes to errorhandler.
    ''' All four values are written into the SQL text, and only the chart code is a parameter.
    ''' </summary>
    Public Sub SaveAirportChartSettings(ByVal objChart As AirportChart)
        On Error GoTo errorhandler

        'Update record
        Dim strSQL As String = "UPDATE tblChart SET " & _
                               "lastZoom = " & Framework.PageViewerAirportChart.ZoomFactor & ", " & _
                               "lastX = " & Framework.PageViewerAirportChart.VisibleLeft & ", " & _
                               "lastY = " & Framework.PageViewerAirportChart.VisibleTop & ", " & _
                               "lastRot = " & Framework.PageViewerAirportChart.Document.Pages(0).Orientation & " " & _
                               "WHERE chartCode = ?"

        Dim objDatabaseConnection As OleDbCommand = New OleDbCommand

        With objDatabaseConnection
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("?", If(objChart.ChartCode, ""))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        objDatabaseConnection = Nothing

        Exit Sub
errorhandler:
        DisplayUserDialog("An error occurred while accessing the database." & vbNewLine & vbNewLine & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "SaveAirportChartSettings", True, "Critical database error [SaveAirportChartSettings]: (" & Err.Number & ") " & Err.Description, True)
    End Sub
#End Region


End Module
