' Drives the main chart window: the shutdown sequence, display strings for charts and airports,
' back/forward chart history, enabling of toolbar and video controls, the note icon, the bookmark
' dialogs and the three status bar panels. All of this state lives on Framework; the module holds
' none of its own apart from the bookmark form fields. Back and forward history are fixed-length
' arrays on Framework, with index 0 as the most recent entry. The AddTo* routines push onto the
' front. The MoveBack/MoveForward routines pass entries between the two arrays and then call the
' matching Refresh* routines so the UI shows the new arrays.
Imports Charts.NetworkHandler
Imports System.Management
Imports System.IO.Path
Imports System.Web.HttpUtility
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Diagnostics.FileVersionInfo
Imports System.Diagnostics.PerformanceCounterType


Partial Module ModApplicationHandler

    ''' <summary>
    ''' Each step runs in sequence before End, which stops the process at once. The error log entry
    ''' and the unloads must come first, because nothing after End executes.
    ''' </summary>
    Public Sub CloseApplication()
        Dim objDownloadFile As DownloadFile = DownloadQueueProcessRow

        ' Display backup reminder
        PerformBackupReminder()

        If Not Framework.objCurrentlyLoadedVideo Is Nothing Then
            If Framework.objCurrentlyLoadedVideo.IsStreaming Then

            End If

            ' The player is stopped before CleanTemporaryVideoFiles runs below, so the temporary
            ' videos are removed only after playback has halted.
            Framework.VlcControl1.Stop()
        End If

        ' Delete Temporary Files
        CleanTemporaryVideoFiles(True)

        ' Close all database connections
        ModAirportChartHandler.Unload()
        ModEnrouteChartHandler.Unload()

        ' Log the termination
        SetErrorLog("Application terminated successfully")

        ' End the Application
        End

    End Sub

    Public Sub SetEditionSpecificVariables()
        ' Sets the shared restriction to an empty string; other chart code reads it from
        ' Framework.
        Framework.strChartSelectionRestriction = ""
    End Sub

    ''' <summary>
    ''' Builds the upper-cased slip text for a chart. A suffix is picked from a four-character tag
    ''' inside ChartCode.
    ''' </summary>
    Public Function FormatChartInfo(ByVal objChart As AirportChart, ByVal blIncludeICAOCode As Boolean) As String
        Dim strSRC As String
        Dim strCode As String = objChart.ChartCode
        ' Mid is 1-based, so this takes characters 8 to 11 of the code. A code shorter than 8
        ' characters gives an empty string, which falls to Case Else and adds no suffix.
        Dim strSource As String = Mid(strCode, 8, 4)
        Dim strReturnString As String

        ' Three of the tags share the same suffix. For example, a code whose characters 8 to 11
        ' are "sfs0" gets " (CDA)", and any tag not listed gets nothing.
        Select Case strSource
            Case "base"
                strSRC = " (ENG FAIL)"
            Case "sfs0"
                strSRC = " (CDA)"
            Case "sfe0"
                strSRC = " (ENG FAIL)"
            Case "eout"
                strSRC = " (ENG FAIL)"
            Case Else
                strSRC = ""
        End Select

        ' With the flag set, the result looks like "<ICAO> SLIPINFO (CDA)". Without it, only
        ' "SLIPINFO (CDA)" is returned; the status bar uses that form because it shows the ICAO
        ' code on its own.
        If blIncludeICAOCode = True Then
            strReturnString = "<" & objChart.Airport.ICAOCode & "> " & UCase(objChart.ChartSlipInfo) & strSRC
        Else
            strReturnString = UCase(objChart.ChartSlipInfo) & strSRC
        End If

        Return strReturnString

    End Function

    ''' <summary>
    ''' The parameter is Object, so AirportName, CityName and Source are resolved at run time. The
    ''' type check below limits this to Airport and AirportIndexItem instances; anything else
    ''' returns an empty string instead of failing.
    ''' </summary>
    Public Function FormatAirportName(ByVal objAirport As Object) As String
        Dim strAirportName As String

        If objAirport Is Nothing Then Return ""
        If Not TypeOf objAirport Is Airport And Not TypeOf objAirport Is AirportIndexItem Then Return ""

        ' The city and airport names are combined only when the airport name is non-empty and
        ' differs from the city once trimmed. For example, city "X" and airport "X Intl" give "X /
        ' X INTL", while airport "X" gives just "X".
        If Len(objAirport.AirportName) > 0 Then
            If Trim(objAirport.AirportName) <> Trim(objAirport.CityName) Then
                strAirportName = objAirport.CityName & " / " & objAirport.AirportName
            Else
                strAirportName = objAirport.CityName
            End If
        Else
            strAirportName = objAirport.CityName
        End If

        If objAirport.Source = "L" Then
        End If

        FormatAirportName = UCase(strAirportName)
    End Function

    ''' <summary>
    ''' Pushes a chart onto the front of the back history without storing the same ChartCode twice.
    ''' A repeat is moved to the front instead of being added again, so the array keeps its length
    ''' and order apart from that move.
    ''' </summary>
    Public Sub AddToAirportChartHistoryBack(ByVal objChart As AirportChart)
        Dim blSame As Boolean = False
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        ' First make sure we arent repeating the same chart in the stack
        ' Lets check to see if the newest chart is already in the stack
        For intPointer = 0 To UBound(Framework.arAirportChartHistoryBack)
            If Not Framework.arAirportChartHistoryBack(intPointer) Is Nothing Then
                If Framework.arAirportChartHistoryBack(intPointer).ChartCode = objChart.ChartCode Then
                    blSame = True
                    Exit For
                End If
            End If
        Next

        ' If it wasnt found then we need to shift the existing charts and add the latest
        If blSame = False Then
            ' insert the chart into the history stack and push everything else down
            For intPointer2 = UBound(Framework.arAirportChartHistoryBack) - 1 To 0 Step -1
                ' For a new chart, every entry shifts down one slot. Whatever was in the last slot
                ' is overwritten and drops out of the history.
                Framework.arAirportChartHistoryBack(intPointer2 + 1) = Framework.arAirportChartHistoryBack(intPointer2)
            Next
        Else
            ' Move everything from the pointer position and below down on

            For intPointer2 = intPointer - 1 To 0 Step -1
                ' For a repeat, only the entries above the match shift down, which overwrites the
                ' old copy. For example, [A,B,C,D] plus C becomes [_,A,B,D], and then [C,A,B,D]
                ' once slot 0 is set below.
                Framework.arAirportChartHistoryBack(intPointer2 + 1) = Framework.arAirportChartHistoryBack(intPointer2)
            Next
        End If

        ' Add the latest chart into the history stack
        Framework.arAirportChartHistoryBack(0) = objChart

    End Sub

    ''' <summary>
    ''' Unlike the back history, there is no duplicate check here. Each call shifts every entry down
    ''' one, drops the last entry and stores the chart at index 0.
    ''' </summary>
    Public Sub AddToAirportChartHistoryForward(ByVal objChart As AirportChart)
        Dim intPointer As Integer

        For intPointer = UBound(Framework.arAirportChartHistoryForward) - 1 To 0 Step -1
            Framework.arAirportChartHistoryForward(intPointer + 1) = Framework.arAirportChartHistoryForward(intPointer)
        Next

        Framework.arAirportChartHistoryForward(0) = objChart

    End Sub

    ' *******************************************

    Public Sub AddToEnrouteChartHistoryBack(ByVal objChart As EnrouteChart)
        ' Uses the same duplicate-collapsing push as AddToAirportChartHistoryBack, matching
        ' enroute charts by ChartCode. A repeated chart moves to index 0, and a new chart pushes
        ' the oldest entry out of the last slot.
        Dim blSame As Boolean = False
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        ' First make sure we arent repeating the same chart in the stack
        ' Lets check to see if the newest chart is already in the stack
        For intPointer = 0 To UBound(Framework.arEnrouteChartHistoryBack)
            If Not Framework.arEnrouteChartHistoryBack(intPointer) Is Nothing Then
                If Framework.arEnrouteChartHistoryBack(intPointer).ChartCode = objChart.ChartCode Then
                    blSame = True
                    Exit For
                End If
            End If
        Next

        ' If it wasnt found then we need to shift the existing charts and add the latest
        If blSame = False Then
            ' insert the chart into the history stack and push everything else down
            For intPointer2 = UBound(Framework.arEnrouteChartHistoryBack) - 1 To 0 Step -1
                Framework.arEnrouteChartHistoryBack(intPointer2 + 1) = Framework.arEnrouteChartHistoryBack(intPointer2)
            Next
        Else
            ' Move everything from the pointer position and below down on

            For intPointer2 = intPointer - 1 To 0 Step -1
                Framework.arEnrouteChartHistoryBack(intPointer2 + 1) = Framework.arEnrouteChartHistoryBack(intPointer2)
            Next
        End If

        ' Add the latest chart into the history stack
        Framework.arEnrouteChartHistoryBack(0) = objChart

    End Sub

    ''' <summary>
    ''' Plain push-to-front for the enroute forward history, with no duplicate check; the last entry
    ''' drops off.
    ''' </summary>
    Public Sub AddToEnrouteChartHistoryForward(ByVal objChart As EnrouteChart)
        Dim intPointer As Integer

        For intPointer = UBound(Framework.arEnrouteChartHistoryForward) - 1 To 0 Step -1
            Framework.arEnrouteChartHistoryForward(intPointer + 1) = Framework.arEnrouteChartHistoryForward(intPointer)
        Next

        Framework.arEnrouteChartHistoryForward(0) = objChart

    End Sub

    ' *******************************************

    Public Sub ClearAirportChartHistoryBack()

        ' Replaces the history with a fresh array of 20 empty slots (indices 0 to 19). The
        ' UBound-based loops elsewhere take their capacity from this size, and the refresh updates
        ' the display to the empty state.
        Framework.arAirportChartHistoryBack = New AirportChart(19) {}
        RefreshAirportChartHistoryBack()

    End Sub

    Public Sub ClearAirportChartHistoryForward()

        ' Same 20-slot reset for the airport forward history, followed by its display refresh.
        Framework.arAirportChartHistoryForward = New AirportChart(19) {}
        RefreshAirportChartHistoryForward()

    End Sub

    Public Sub ClearEnrouteChartHistoryBack()

        ' Same 20-slot reset for the enroute back history.
        Framework.arEnrouteChartHistoryBack = New EnrouteChart(19) {}
        RefreshEnrouteChartHistoryBack()

    End Sub

    Public Sub ClearEnrouteChartHistoryForward()

        ' Same 20-slot reset for the enroute forward history.
        Framework.arEnrouteChartHistoryForward = New EnrouteChart(19) {}
        RefreshEnrouteChartHistoryForward()

    End Sub

    ' **********************************
    ' *** SWAPPING BACK/FORWARD ********
    ' ********************************
    Public Function MoveBackInAirportChartHistory(ByVal intIndex As Integer) As AirportChart
        ' Returns the back entry at intIndex and moves everything newer onto the forward history.
        ' First the current chart is pushed, then back entries 0 to intIndex-1 in turn, each onto
        ' the front. For example, back [A,B,C,D,E] with current X and intIndex 2 returns C.
        ' Forward then starts [B,A,X], and back becomes [D,E].
        Dim objChart As AirportChart = Framework.arAirportChartHistoryBack(intIndex)
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        AddToAirportChartHistoryForward(Framework.objCurrentlyLoadedAirportChart)
        For intPointer = 0 To intIndex - 1
            AddToAirportChartHistoryForward(Framework.arAirportChartHistoryBack(intPointer))
            Framework.arAirportChartHistoryBack(intPointer) = Nothing
        Next

        Framework.arAirportChartHistoryBack(intIndex) = Nothing
        ' The forward display is refreshed once, after all pushes are done, rather than on each
        ' push.
        RefreshAirportChartHistoryForward()

        For intPointer = intIndex To UBound(Framework.arAirportChartHistoryBack) - 1
            ' Slot intPointer+1 moves to intPointer-intIndex, so the remaining older entries close
            ' the gap by intIndex+1 places. Clearing the source slot on the next line stops stale
            ' copies from staying at the tail.
            Framework.arAirportChartHistoryBack(intPointer - intIndex) = Framework.arAirportChartHistoryBack(intPointer + 1)
            Framework.arAirportChartHistoryBack(intPointer + 1) = Nothing
        Next
        RefreshAirportChartHistoryBack()

        Return objChart

    End Function

    Public Function MoveForwardInAirportChartHistory(ByVal intIndex As Integer) As AirportChart
        ' Mirrors MoveBackInAirportChartHistory in the other direction. Because entries pass
        ' through AddToAirportChartHistoryBack, a chart already in the back history is moved to
        ' its front rather than stored a second time.
        Dim objChart As AirportChart = Framework.arAirportChartHistoryForward(intIndex)
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        AddToAirportChartHistoryBack(Framework.objCurrentlyLoadedAirportChart)
        For intPointer = 0 To intIndex - 1
            AddToAirportChartHistoryBack(Framework.arAirportChartHistoryForward(intPointer))
            Framework.arAirportChartHistoryForward(intPointer) = Nothing
        Next

        Framework.arAirportChartHistoryForward(intIndex) = Nothing
        RefreshAirportChartHistoryBack()

        ' The remaining forward entries shift up by intIndex+1 places, and each vacated slot is
        ' cleared. This works the same way as the back history shift above.
        For intPointer = intIndex To UBound(Framework.arAirportChartHistoryForward) - 1
            Framework.arAirportChartHistoryForward(intPointer - intIndex) = Framework.arAirportChartHistoryForward(intPointer + 1)
            Framework.arAirportChartHistoryForward(intPointer + 1) = Nothing
        Next
        RefreshAirportChartHistoryForward()

        Return objChart

    End Function

    ' *******************************************

    Public Function MoveBackInEnrouteChartHistory(ByVal intIndex As Integer) As EnrouteChart
        ' Enroute version of the move-back step. The current enroute chart and back entries 0 to
        ' intIndex-1 go onto the forward history, the chart at intIndex is returned, and older
        ' entries close the gap.
        Dim objChart As EnrouteChart = Framework.arEnrouteChartHistoryBack(intIndex)
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        AddToEnrouteChartHistoryForward(Framework.objCurrentlyLoadedEnrouteChart)
        For intPointer = 0 To intIndex - 1
            AddToEnrouteChartHistoryForward(Framework.arEnrouteChartHistoryBack(intPointer))
            Framework.arEnrouteChartHistoryBack(intPointer) = Nothing
        Next

        Framework.arEnrouteChartHistoryBack(intIndex) = Nothing
        RefreshEnrouteChartHistoryForward()

        For intPointer = intIndex To UBound(Framework.arEnrouteChartHistoryBack) - 1
            Framework.arEnrouteChartHistoryBack(intPointer - intIndex) = Framework.arEnrouteChartHistoryBack(intPointer + 1)
            Framework.arEnrouteChartHistoryBack(intPointer + 1) = Nothing
        Next
        RefreshEnrouteChartHistoryBack()

        Return objChart

    End Function

    Public Function MoveForwardInEnrouteChartHistory(ByVal intIndex As Integer) As EnrouteChart
        ' Enroute version of the move-forward step. Entries moved to the back history pass through
        ' its duplicate-collapsing push, keyed on ChartCode.
        Dim objChart As EnrouteChart = Framework.arEnrouteChartHistoryForward(intIndex)
        Dim intPointer As Integer
        Dim intPointer2 As Integer

        AddToEnrouteChartHistoryBack(Framework.objCurrentlyLoadedEnrouteChart)
        For intPointer = 0 To intIndex - 1
            AddToEnrouteChartHistoryBack(Framework.arEnrouteChartHistoryForward(intPointer))
            Framework.arEnrouteChartHistoryForward(intPointer) = Nothing
        Next

        Framework.arEnrouteChartHistoryForward(intIndex) = Nothing
        RefreshEnrouteChartHistoryBack()

        For intPointer = intIndex To UBound(Framework.arEnrouteChartHistoryForward) - 1
            Framework.arEnrouteChartHistoryForward(intPointer - intIndex) = Framework.arEnrouteChartHistoryForward(intPointer + 1)
            Framework.arEnrouteChartHistoryForward(intPointer + 1) = Nothing
        Next
        RefreshEnrouteChartHistoryForward()

        Return objChart

    End Function

    ' *******************************************

    Public Sub DeactivateAirportChartToolbar()
        ' Disable ToolStrip Buttons
        Framework.ToolBarButtonAirportChartForward.Enabled = False
        ' This disables Back and Forward along with the view tools. ActivateAirportChartToolbar
        ' does not re-enable those two, so they remain disabled until other code enables them.
        Framework.ToolBarButtonAirportChartBack.Enabled = False
        Framework.ToolBarButtonAirportChartRotateCCW.Enabled = False
        Framework.ToolBarButtonAirportChartRotateCW.Enabled = False
        Framework.ToolBarButtonAirportChartPan.Enabled = False
        Framework.ToolBarButtonAirportChartZoomIn.Enabled = False
        Framework.ToolBarButtonAirportChartZoomOut.Enabled = False
        Framework.ToolBarButtonAirportChartZoomRegion.Enabled = False
        Framework.ToolBarButtonAirportChartZoomWidth.Enabled = False
        Framework.ToolBarButtonAirportChartZoomPage.Enabled = False
        Framework.ToolBarButtonAirportChartPrint.Enabled = False
        Framework.ToolBarButtonAirportChartLocate.Enabled = False
        Framework.ToolBarButtonAirportChartNote.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables the view, print, locate and note tools only; the Back and Forward buttons are left
    ''' as they are.
    ''' </summary>
    Public Sub ActivateAirportChartToolbar()
        ' Enable ToolStrip Buttons
        Framework.ToolBarButtonAirportChartRotateCCW.Enabled = True
        Framework.ToolBarButtonAirportChartRotateCW.Enabled = True
        Framework.ToolBarButtonAirportChartPan.Enabled = True
        Framework.ToolBarButtonAirportChartZoomIn.Enabled = True
        Framework.ToolBarButtonAirportChartZoomOut.Enabled = True
        Framework.ToolBarButtonAirportChartZoomRegion.Enabled = True
        Framework.ToolBarButtonAirportChartZoomWidth.Enabled = True
        Framework.ToolBarButtonAirportChartZoomPage.Enabled = True
        Framework.ToolBarButtonAirportChartPrint.Enabled = True
        Framework.ToolBarButtonAirportChartLocate.Enabled = True
        Framework.ToolBarButtonAirportChartNote.Enabled = True

    End Sub

    ' *******************************************

    Public Sub DeactivateEnrouteChartToolbar()
        ' Disable ToolStrip Buttons
        Framework.ToolBarButtonEnrouteChartForward.Enabled = False
        ' As with the airport toolbar, Back and Forward are disabled here but are not re-enabled
        ' by ActivateEnrouteChartToolbar.
        Framework.ToolBarButtonEnrouteChartBack.Enabled = False
        Framework.ToolBarButtonEnrouteChartRotateCCW.Enabled = False
        Framework.ToolBarButtonEnrouteChartRotateCW.Enabled = False
        Framework.ToolBarButtonEnrouteChartPan.Enabled = False
        Framework.ToolBarButtonEnrouteChartZoomIn.Enabled = False
        Framework.ToolBarButtonEnrouteChartZoomOut.Enabled = False
        Framework.ToolBarButtonEnrouteChartZoomRegion.Enabled = False
        Framework.ToolBarButtonEnrouteChartZoomWidth.Enabled = False
        Framework.ToolBarButtonEnrouteChartZoomPage.Enabled = False
        Framework.ToolBarButtonEnrouteChartPrint.Enabled = False
        Framework.ToolBarButtonEnrouteChartLocate.Enabled = False
        Framework.ToolBarButtonEnrouteChartNote.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables the enroute view, print, locate and note tools and leaves Back and Forward
    ''' unchanged.
    ''' </summary>
    Public Sub ActivateEnrouteChartToolbar()
        ' Enable ToolStrip Buttons
        Framework.ToolBarButtonEnrouteChartRotateCCW.Enabled = True
        Framework.ToolBarButtonEnrouteChartRotateCW.Enabled = True
        Framework.ToolBarButtonEnrouteChartPan.Enabled = True
        Framework.ToolBarButtonEnrouteChartZoomIn.Enabled = True
        Framework.ToolBarButtonEnrouteChartZoomOut.Enabled = True
        Framework.ToolBarButtonEnrouteChartZoomRegion.Enabled = True
        Framework.ToolBarButtonEnrouteChartZoomWidth.Enabled = True
        Framework.ToolBarButtonEnrouteChartZoomPage.Enabled = True
        Framework.ToolBarButtonEnrouteChartPrint.Enabled = True
        Framework.ToolBarButtonEnrouteChartLocate.Enabled = True
        Framework.ToolBarButtonEnrouteChartNote.Enabled = True

    End Sub

    ' *******************************************

    Public Sub ActivateVideoControls()
        ' Enables the four transport buttons and both track bars together. DeactivateVideoControls
        ' disables the same six controls.
        Framework.ToolBarButtonVideoControlPlay.Enabled = True
        Framework.ToolBarButtonVideoControlPause.Enabled = True
        Framework.ToolBarButtonVideoControlStop.Enabled = True
        Framework.ToolBarButtonVideoControlFullscreen.Enabled = True
        Framework.TrackBarVideoTime.Enabled = True
        Framework.TrackBarVideoVolume.Enabled = True
    End Sub

    Public Sub DeactivateVideoControls()
        ' Disables the same six video controls that ActivateVideoControls enables.
        Framework.ToolBarButtonVideoControlPlay.Enabled = False
        Framework.ToolBarButtonVideoControlPause.Enabled = False
        Framework.ToolBarButtonVideoControlStop.Enabled = False
        Framework.ToolBarButtonVideoControlFullscreen.Enabled = False
        Framework.TrackBarVideoTime.Enabled = False
        Framework.TrackBarVideoVolume.Enabled = False
    End Sub

    ' *******************************************

    Public Sub UpdateAirportChartToolbarButtonNoteIcon(ByVal objChart As AirportChart)
        Dim blNote As Boolean = False

        ' The note button shows image 14 when the chart has non-empty note text, and image 13
        ' otherwise. Len returns 0 for Nothing, so a chart without a note gets image 13.
        If Len(GetChartNote(objChart)) > 0 Then
            Framework.ToolBarButtonAirportChartNote.ImageIndex = 14
        Else
            Framework.ToolBarButtonAirportChartNote.ImageIndex = 13
        End If

    End Sub

    Public Sub UpdateEnrouteChartToolbarButtonNoteIcon(ByVal objChart As EnrouteChart)
        Dim blNote As Boolean = False

        ' Same icon choice for enroute charts; GetChartNote is passed the enroute chart the same
        ' way.
        If Len(GetChartNote(objChart)) > 0 Then
            Framework.ToolBarButtonEnrouteChartNote.ImageIndex = 14
        Else
            Framework.ToolBarButtonEnrouteChartNote.ImageIndex = 13
        End If

    End Sub

    ' *******************************************

    Public Sub ActivateChartListContextMenu()
        Dim objMenuItem As MenuItem

        ' Enables every item of the airport chart list's context menu; no item is disabled here.
        For Each objMenuItem In Framework.ContextMenuListViewAirportCharts.MenuItems
            objMenuItem.Enabled = True
        Next

    End Sub

    ' *******************************************

    Public Sub AddBookmark(ByVal objChart As AirportChart)
        ' Opens the add-bookmark form modally for the given chart. ShowDialog blocks until the
        ' user closes it, and the form instance stays referenced in BookmarksAdd.
        BookmarksAdd = New FormChartBookmarksAdd(objChart)
        BookmarksAdd.ShowDialog()
    End Sub

    Public Sub OrganizeBookmarks()
        ' Opens the organizer modally; a new form instance replaces any earlier one held in
        ' BookmarksOrganize.
        BookmarksOrganize = New FormChartBookmarksOrganize
        BookmarksOrganize.ShowDialog()
    End Sub


    ''' <summary>
    ''' Fills the three status bar panels from an AirportChart. Panel 1 gets the airport name,
    ''' country and codes, panel 2 the chart slip text, and panel 3 the chart code and batch number.
    ''' Nothing, or any other type, leaves all three panels blank. The parameter is Object, so
    ''' members are resolved at run time.
    ''' </summary>
    Public Sub SetStatusBarInfoAirportChart(ByVal objItem As Object)
        Dim strStatusBarMainPanelItemInfo1 As String = ""
        Dim strStatusBarMainPanelItemInfo2 As String = ""
        Dim strStatusBarMainPanelItemCode As String = ""

        If objItem Is Nothing Then
        ElseIf TypeOf objItem Is AirportChart Then
            strStatusBarMainPanelItemInfo1 = FormatAirportName(objItem.Airport) & ", " & UCase(objItem.Airport.Country.CountryName) & " (" & objItem.Airport.ICAOCode
            ' The IATA code is appended only when it is non-blank after trimming. For example,
            ' this gives "(ICAO / IATA)" rather than "(ICAO / )".
            If Len(Trim(objItem.Airport.IATACode)) > 0 Then strStatusBarMainPanelItemInfo1 += " / " & objItem.Airport.IATACode
            strStatusBarMainPanelItemInfo1 += ")"
            ' The ICAO prefix is omitted here because panel 1 already shows the ICAO code.
            strStatusBarMainPanelItemInfo2 = FormatChartInfo(objItem, False)
            strStatusBarMainPanelItemCode = UCase(objItem.ChartCode) & "/" & objItem.Airport.BatchNumber
        End If

        ' The panels are written only when the main form exists, so calling this before the form
        ' is created does nothing visible.
        If Not Framework Is Nothing Then
            Framework.StatusBarMainPanelItemInfo1.Text = strStatusBarMainPanelItemInfo1
            Framework.StatusBarMainPanelItemInfo2.Text = strStatusBarMainPanelItemInfo2
            Framework.StatusBarMainPanelItemCode.Text = strStatusBarMainPanelItemCode
        End If
    End Sub

    Public Sub SetStatusBarInfoEnrouteChart(ByVal objEnrouteChart As EnrouteChart)
        Dim strStatusBarMainPanelItemInfo1 As String = ""
        Dim strStatusBarMainPanelItemInfo2 As String = ""
        Dim strStatusBarMainPanelItemCode As String = ""

        If objEnrouteChart Is Nothing Then
        Else
            ' The region code "_IDX" is shown as a fixed index label; any other region is shown
            ' upper-cased.
            If objEnrouteChart.ChartRegion = "_IDX" Then
                strStatusBarMainPanelItemInfo1 = "ENROUTE CHART INDEX"
            Else
                strStatusBarMainPanelItemInfo1 = UCase(objEnrouteChart.ChartRegion)
            End If
            strStatusBarMainPanelItemInfo2 = objEnrouteChart.ChartName
            ' Panel 3 pairs the upper-cased chart code with the batch number, e.g. CODE/3 for
            ' batch 3.
            strStatusBarMainPanelItemCode = UCase(objEnrouteChart.ChartCode) & "/" & CStr(objEnrouteChart.BatchNumber)
        End If

        If Not Framework Is Nothing Then
            Framework.StatusBarMainPanelItemInfo1.Text = strStatusBarMainPanelItemInfo1
            Framework.StatusBarMainPanelItemInfo2.Text = strStatusBarMainPanelItemInfo2
            Framework.StatusBarMainPanelItemCode.Text = strStatusBarMainPanelItemCode
        End If
    End Sub

    Public Sub SetStatusBarInfoVideo(ByVal objVideo As Video)
        Dim strStatusBarMainPanelItemInfo1 As String = ""
        Dim strStatusBarMainPanelItemInfo2 As String = ""
        Dim strStatusBarMainPanelItemCode As String = ""

        If objVideo Is Nothing Then
        Else
            ' Panel 2 starts at zero elapsed time against the full length, both formatted by
            ' FormatTimeString. Panel 3 shows the code and version.
            strStatusBarMainPanelItemInfo1 = objVideo.Name
            strStatusBarMainPanelItemInfo2 = FormatTimeString(0) & "/" & FormatTimeString(objVideo.Length)
            strStatusBarMainPanelItemCode = UCase(objVideo.Code) & "/" & CStr(objVideo.Version)
        End If

        If Not Framework Is Nothing Then
            Framework.StatusBarMainPanelItemInfo1.Text = strStatusBarMainPanelItemInfo1
            Framework.StatusBarMainPanelItemInfo2.Text = strStatusBarMainPanelItemInfo2
            Framework.StatusBarMainPanelItemCode.Text = strStatusBarMainPanelItemCode
        End If
    End Sub

    Public Sub SetStatusBarInfoOnlineContents()
        Dim strStatusBarMainPanelItemInfo1 As String = ""
        Dim strStatusBarMainPanelItemInfo2 As String = ""
        Dim strStatusBarMainPanelItemCode As String = ""

        ' Blanks all three panels; nothing is shown for online contents.
        Framework.StatusBarMainPanelItemInfo1.Text = strStatusBarMainPanelItemInfo1
        Framework.StatusBarMainPanelItemInfo2.Text = strStatusBarMainPanelItemInfo2
        Framework.StatusBarMainPanelItemCode.Text = strStatusBarMainPanelItemCode
    End Sub


    Public Sub SetStatusBarInfoDownload()
        ' Blanks all three panels while the download view is shown. Unlike the chart setters,
        ' there is no check for a missing form.
        Framework.StatusBarMainPanelItemInfo1.Text = ""
        Framework.StatusBarMainPanelItemInfo2.Text = ""
        Framework.StatusBarMainPanelItemCode.Text = ""

    End Sub

    Sub CreateNewRoute()
        ' A newly constructed Route with no further setup is passed straight to PrintRoute.
        Dim objRoute As New Route

        PrintRoute(objRoute)

    End Sub


End Module
