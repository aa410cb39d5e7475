Imports System.Data.OleDb

Partial Module ModDatabaseHandler


    ' The database connection string


#Region "Airport Specific"


#End Region


#Region "Enroute Chart Specific"


    Public Sub SaveEnrouteChartSettings(ByVal objChart As EnrouteChart)
        ' PURPOSE: To save the current zoom factor, x, and y position of the pagetop for the specified chart.
        ' VAR dbCmd :Database command object to be used to write the zoom and x and y position to the database
        ' VAR strSQL: Holds the sql command

        On Error GoTo Err_Handler

        Dim dbCmd As OleDbCommand
        Dim strSQL As String

        ' Zoom, scroll position and rotation are read from the enroute viewer at save time, and
        ' objChart only supplies the key. Only the first page's orientation is stored.
        strSQL = "UPDATE tblEnrouteChart SET lastZoom = " & Init.Framework.PageViewerEnrouteChart.ZoomFactor & ", lastX = " & Init.Framework.PageViewerEnrouteChart.VisibleLeft & ", lastY = " & Init.Framework.PageViewerEnrouteChart.VisibleTop & ", lastRot = " & Init.Framework.PageViewerEnrouteChart.Document.Pages(0).Orientation & " WHERE chartCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' OleDb matches "?" placeholders by position, so the parameter name is only a label. A
            ' chart with no code is saved under an empty code instead of passing Nothing.
            .Parameters.AddWithValue("@chartCode", If(objChart.ChartCode, String.Empty))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

Err_Handler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "SaveEnrouteChartSettings", True, "Critical database error [SaveEnrouteChartSettings]: (" & Err.Number & ") " & Err.Description, True)

    End Sub

    ''' <summary>
    ''' Reads tblChart. Returns True only when a row exists and all four stored values are numeric;
    ''' otherwise the viewer is left as it was.
    ''' </summary>
    Public Function LoadAirportChartSettings(ByVal objChart As AirportChart) As Boolean
        ' PURPOSE: To load the current zoom factor, x, and y position of the pagetop for the specified chart.
        ' VAR dbCmd :Database command object to be used to read the zoom and x and y position from the database
        ' VAR strSQL: Holds the sql command

        On Error GoTo Err_Handler

        Dim dbCmd As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim strSQL As String

        strSQL = ""
        strSQL = "SELECT lastZoom, lastX, lastY, lastRot FROM tblChart WHERE chartCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("@chartCode", If(objChart.ChartCode, String.Empty))
            dbReader = .ExecuteReader()
        End With

        If dbReader.HasRows Then
            dbReader.Read()
            ' All four values must be numeric before any of them is applied, so a row with one bad
            ' value never gives a partial restore.
            If IsNumeric(dbReader.Item("lastZoom")) And IsNumeric(dbReader.Item("lastX")) And IsNumeric(dbReader.Item("lastY")) And IsNumeric(dbReader.Item("lastRot")) Then
                ' Rotation is applied before zoom and scroll position, so those are set on the
                ' page as rotated.
                Init.Framework.PageViewerAirportChart.Document.Pages(0).Orientation = dbReader.Item("lastRot")
                Init.Framework.PageViewerAirportChart.ZoomFactor = dbReader.Item("lastZoom")
                Init.Framework.PageViewerAirportChart.VisibleLeft = dbReader.Item("lastX")
                Init.Framework.PageViewerAirportChart.VisibleTop = dbReader.Item("lastY")
                LoadAirportChartSettings = True
            Else
                LoadAirportChartSettings = False
            End If
        End If

        dbReader.Close()
        dbCmd.Connection.Close()
        dbCmd = Nothing
        dbReader = Nothing

        Exit Function

' Any failure above jumps here. The return value stays False unless it was already set to True.
Err_Handler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "LoadAirportChartSettings", True, "Critical database error [LoadAirportChartSettings]: (" & Err.Number & ") " & Err.Description, True)

    End Function

    Public Function LoadEnrouteChartSettings(ByVal objChart As EnrouteChart) As Boolean
        ' PURPOSE: To load the current zoom factor, x, and y position of the pagetop for the specified chart.
        ' VAR dbCmd :Database command object to be used to read the zoom and x and y position from the database
        ' VAR strSQL: Holds the sql command

        On Error GoTo Err_Handler

        Dim dbCmd As OleDbCommand
        Dim dbReader As OleDbDataReader
        Dim strSQL As String

        strSQL = ""
        strSQL = "SELECT lastZoom, lastX, lastY, lastRot FROM tblEnrouteChart WHERE chartCode = ?"

        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("@chartCode", If(objChart.ChartCode, String.Empty))
            dbReader = .ExecuteReader()
        End With

        If dbReader.HasRows Then
            dbReader.Read()
            If IsNumeric(dbReader.Item("lastZoom")) And IsNumeric(dbReader.Item("lastX")) And IsNumeric(dbReader.Item("lastY")) And IsNumeric(dbReader.Item("lastRot")) Then
                Init.Framework.PageViewerEnrouteChart.Document.Pages(0).Orientation = dbReader.Item("lastRot")
                Init.Framework.PageViewerEnrouteChart.ZoomFactor = dbReader.Item("lastZoom")
                Init.Framework.PageViewerEnrouteChart.VisibleLeft = dbReader.Item("lastX")
                Init.Framework.PageViewerEnrouteChart.VisibleTop = dbReader.Item("lastY")

                LoadEnrouteChartSettings = True
            Else
                LoadEnrouteChartSettings = False
            End If
        Else
            ' A chart with no saved row, for example one never opened before, also returns False.
            LoadEnrouteChartSettings = False
        End If

        dbReader.Close()
        dbCmd.Connection.Close()
        dbCmd = Nothing
        dbReader = Nothing

        Exit Function

Err_Handler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "LoadEnrouteChartSettings", True, "Critical database error [LoadEnrouteChartSettings]: (" & Err.Number & ") " & Err.Description, True)


    End Function


#End Region

#Region "Country Specific"


    ''' <summary>
    ''' Moves every video on intPreviousDate to intNewDate. Both dates are passed as strings. If no
    ''' row matches, nothing changes and no error is raised.
    ''' </summary>
    Public Sub UpdateVideoDate(ByVal intPreviousDate As String, ByVal intNewDate As String)
        ' VAR dbCmd :Database command object to be used to write the data to the database
        ' VAR strSQL : Holds the sql command

        On Error GoTo Err_Handler

        Dim dbCmd As OleDbCommand
        Dim strSQL As String

        strSQL = "UPDATE tblVideo SET videoDate = ? WHERE videoDate = ?"
        dbCmd = New OleDbCommand

        With dbCmd
            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            ' Order matters here: the new date fills the first "?" in SET and the previous date
            ' fills the second one in WHERE.
            .Parameters.AddWithValue("@newDate", If(intNewDate, String.Empty))
            .Parameters.AddWithValue("@previousDate", If(intPreviousDate, String.Empty))
            .ExecuteNonQuery()
            .Connection.Close()
        End With

        dbCmd = Nothing

        Exit Sub

Err_Handler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.", MsgBoxStyle.Critical, "UpdateVideoDate", True, "Critical database error [UpdateVideoDate]: (" & Err.Number & ") " & Err.Description & ", Q=" & Replace(strSQL, "UPDATE tblDownload", ""), True)

    End Sub


#End Region


End Module
