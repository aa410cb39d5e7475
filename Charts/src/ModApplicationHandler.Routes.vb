' Drives the routes tree, the airport chart list and the downloads list of the main window, all
' through the form and dialog fields held on Init. Route editing runs in a loop: PrintRoute
' rebuilds the tree from a Route and keeps that Route in the tree's Tag. AddRouteAirport,
' EditRouteAirport and RemoveRouteAirport change the Route using the same "Departure",
' "Destination" and "Alternates" strings that the tree's category nodes carry as Tags. The caller
' then prints the returned Route again. Several other members open a modal dialog, store it in an
' Init field and read its result property once ShowDialog returns. The module also holds character
' filters, a password scorer and two server requests whose replies go to callback methods.
Option Explicit On

Imports System.windows.forms
Imports System.IO
Imports System.Text.RegularExpressions

Partial Module ModApplicationHandler
    Public Sub PrintRoute(ByVal objRoute As Route)
        ' A Nothing route takes the Else branch, which empties the tree, clears its Tag and
        ' disables the route toolbar buttons.
        If Not objRoute Is Nothing Then
            ' Properly show a given route in the TreeView routes list

            Dim objParent As TreeNode
            Dim objRouteDeparture As TreeNode
            Dim objRouteDestination As TreeNode
            Dim objRouteAlternates As TreeNode

            objParent = New TreeNode
            objRouteDeparture = New TreeNode
            objRouteDestination = New TreeNode
            objRouteAlternates = New TreeNode

            ' Falls back to "Untitled" so the root node text always names something, for example
            ' "Route 'Untitled'".
            Dim strRouteName As String
            strRouteName = "Untitled"
            If Not objRoute.RouteName Is Nothing Then
                strRouteName = objRoute.RouteName
            End If

            ' Parent node
            objParent.Text = "Route '" & strRouteName & "'"
            objParent.ImageIndex = 25
            objParent.SelectedImageIndex = 25
            ' The root Tag holds the Route itself, while the tree's own Tag is set to the same
            ' Route further down.
            objParent.Tag = objRoute

            ' Add the Departure, Destination and Alternates nodes
            ' They are the same for each route

            objRouteDeparture.Text = "Departure"
            ' These Tag strings match the strAirportType values tested in AddRouteAirport,
            ' EditRouteAirport and RemoveRouteAirport, so a selected category node's Tag can be
            ' passed straight through as the airport type.
            objRouteDeparture.Tag = "Departure"
            objRouteDestination.Text = "Destination"
            objRouteDestination.Tag = "Destination"
            objRouteAlternates.Text = "Alternates"
            objRouteAlternates.Tag = "Alternates"

            ' All three category nodes are added even when they stay empty, so the user always has
            ' a target for adding an airport.
            objParent.Nodes.Add(objRouteDeparture)
            objParent.Nodes.Add(objRouteDestination)
            objParent.Nodes.Add(objRouteAlternates)

            ' Add departure, destination and alternates

            If Not (objRoute.Departure Is Nothing) Then
                Dim objNode As TreeNode
                objNode = New TreeNode
                ' Child text reads as the formatted airport name followed by the ICAO code in
                ' brackets, and the Airport object goes in the Tag for later edits.
                objNode.Text = ModApplicationHandler.FormatAirportName(objRoute.Departure) & " (" & objRoute.Departure.ICAOCode & ")"
                objNode.Tag = objRoute.Departure
                objNode.ImageIndex = 24
                objNode.SelectedImageIndex = 24
                objRouteDeparture.Nodes.Add(objNode)
                objNode = Nothing
            End If

            If Not (objRoute.Destination Is Nothing) Then
                Dim objNode As TreeNode
                objNode = New TreeNode
                objNode.Text = ModApplicationHandler.FormatAirportName(objRoute.Destination) & " (" & objRoute.Destination.ICAOCode & ")"
                objNode.Tag = objRoute.Destination
                objNode.ImageIndex = 24
                objNode.SelectedImageIndex = 24
                objRouteDestination.Nodes.Add(objNode)
                objNode = Nothing
            End If

            ' Alternates must not be Nothing here, because Length is read directly. Alternate
            ' nodes are added in array order and Nothing entries are skipped. A node's Index
            ' therefore equals its array index only while the array holds no Nothing entries, and
            ' EditRouteAirport and RemoveRouteAirport rely on that Index.
            If objRoute.Alternates.Length > 0 Then
                Dim objAirport As Airport
                Dim objNode As TreeNode
                For Each objAirport In objRoute.Alternates
                    If Not (objAirport Is Nothing) Then
                        objNode = New TreeNode
                        objNode.Text = ModApplicationHandler.FormatAirportName(objAirport) & " (" & objAirport.ICAOCode & ")"
                        objNode.Tag = objAirport
                        objNode.ImageIndex = 24
                        objNode.SelectedImageIndex = 24
                        objRouteAlternates.Nodes.Add(objNode)
                    End If
                Next objAirport
                objNode = Nothing
                objAirport = Nothing
            End If


            ' Now, update the remaining user interface elements
            Init.Framework.TreeViewRoutes.Tag = objRoute
            ' BeginUpdate and EndUpdate wrap the clear, add and expand steps so the tree repaints
            ' once. Only one route is shown at a time because the tree is cleared first.
            Init.Framework.TreeViewRoutes.BeginUpdate()
            Init.Framework.TreeViewRoutes.Nodes.Clear()
            Init.Framework.TreeViewRoutes.Nodes.Add(objParent)
            Init.Framework.TreeViewRoutes.SelectedNode = objParent
            Init.Framework.TreeViewRoutes.ExpandAll()
            Init.Framework.TreeViewRoutes.EndUpdate()
            ' Gives the tree keyboard focus so the freshly selected root is active.
            Init.Framework.TreeViewRoutes.Select()

            Init.Framework.ToolBarButtonRouteSave.Enabled = True
            Init.Framework.ToolBarButtonRouteProperties.Enabled = True
            Init.Framework.ToolBarButtonRouteRemove.Enabled = True
            ' Add-airport stays disabled after a print, since the root node is what ends up
            ' selected.
            Init.Framework.ToolBarButtonRouteAddAirport.Enabled = False
            objParent = Nothing
            objRouteDeparture = Nothing
            objRouteDestination = Nothing
            objRouteAlternates = Nothing

        Else

            Init.Framework.TreeViewRoutes.BeginUpdate()
            Init.Framework.TreeViewRoutes.Nodes.Clear()
            Init.Framework.TreeViewRoutes.EndUpdate()

            Init.Framework.TreeViewRoutes.Tag = Nothing
            Init.Framework.ToolBarButtonRouteSave.Enabled = False
            Init.Framework.ToolBarButtonRouteProperties.Enabled = False
            Init.Framework.ToolBarButtonRouteRemove.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Assigns objAirport to the slot named by strAirportType and returns the route for the caller
    ''' to print again. When no airport is passed, the airport dialog is shown and its Airport
    ''' property is used instead. If that is also Nothing, or the type string matches none of the
    ''' three names, the route is returned unchanged.
    ''' </summary>
    Public Function AddRouteAirport(ByVal objRoute As Route, ByVal objAirport As Airport, ByVal strAirportType As String) As Route
        ' Add a route airport
        If objAirport Is Nothing Then
            ' The second argument is False here, whereas GoToAirport opens the same dialog with
            ' True.
            Init.RouteAirport = New FormRouteAirport(Nothing, False)
            Init.RouteAirport.ShowDialog()
            objAirport = Init.RouteAirport.Airport
        End If

        If Not (objAirport Is Nothing) Then
            If strAirportType = "Departure" Then
                objRoute.Departure = objAirport
            ElseIf strAirportType = "Destination" Then
                objRoute.Destination = objAirport
            ElseIf strAirportType = "Alternates" Then
                Dim arAirports As Airport()

                arAirports = objRoute.Alternates
                ' ReDim Preserve to the old Length as upper bound grows the array by one. For
                ' example, with 2 alternates the bounds become 0 to 2 and the new airport lands at
                ' index 2. Alternates must not be Nothing, since Length is read first.
                ReDim Preserve arAirports(arAirports.Length)
                arAirports(arAirports.Length - 1) = objAirport
                objRoute.Alternates = arAirports
            End If
        End If

        AddRouteAirport = objRoute
    End Function

    ''' <summary>
    ''' Shows the airport dialog pre-filled with objAirport and writes whatever Airport the dialog
    ''' ends with back into the chosen slot. That value may be Nothing, which then overwrites the
    ''' slot.
    ''' </summary>
    Public Function EditRouteAirport(ByVal objRoute As Route, _
                                     ByVal strAirportType As String, _
                                     ByVal objAirport As Airport) As Route

        ' Edit a route airport
        Init.RouteAirport = New FormRouteAirport(objAirport, False)
        Init.RouteAirport.ShowDialog()

        If strAirportType = "Departure" Then
            objRoute.Departure = Init.RouteAirport.Airport
        ElseIf strAirportType = "Destination" Then
            objRoute.Destination = Init.RouteAirport.Airport
        ElseIf strAirportType = "Alternates" Then
            Dim arAirports As Airport()

            arAirports = objRoute.Alternates
            ' The alternate to replace is found by the Index of the currently selected tree node.
            ' The caller must therefore have an alternate child node selected, and that Index must
            ' match the array position as built by PrintRoute.
            arAirports(Init.Framework.TreeViewRoutes.SelectedNode.Index) = Init.RouteAirport.Airport
            objRoute.Alternates = arAirports
        End If

        EditRouteAirport = objRoute
    End Function

    ''' <summary>
    ''' Departure and Destination are simply cleared. For Alternates, the selected node's slot is
    ''' blanked and then the array is compacted.
    ''' </summary>
    Public Function RemoveRouteAirport(ByVal objRoute As Route, _
                                       ByVal strAirportType As String) As Route

        ' Remove route airport
        If strAirportType = "Departure" Then
            objRoute.Departure = Nothing
        ElseIf strAirportType = "Destination" Then
            objRoute.Destination = Nothing
        ElseIf strAirportType = "Alternates" Then
            Dim i As Integer
            Dim arAirportsSet As Airport()
            Dim arAirports As Airport()


            ' An upper bound of -1 creates a zero-length array, so the ReDim Preserve below can
            ' grow it one element at a time.
            ReDim arAirportsSet(-1)
            arAirports = objRoute.Alternates
            arAirports(Init.Framework.TreeViewRoutes.SelectedNode.Index) = Nothing


            ' Copies every non-Nothing entry in order. For example, [A, B, C] with index 1 removed
            ' becomes [A, C]. Any entries that were already Nothing are dropped as well.
            For i = 0 To arAirports.Length - 1
                If Not (arAirports(i) Is Nothing) Then
                    ReDim Preserve arAirportsSet(arAirportsSet.Length)
                    arAirportsSet(arAirportsSet.Length - 1) = arAirports(i)
                End If
            Next i


            objRoute.Alternates = arAirportsSet
        End If

        RemoveRouteAirport = objRoute
    End Function

    ''' <summary>
    ''' The save dialog is modal and does all the work itself. Its outcome is not read here.
    ''' </summary>
    Public Sub SaveRoute(ByVal objRoute As Route)
        ' Save a route
        Init.RouteSave = New FormRouteSave(objRoute)
        Init.RouteSave.ShowDialog()
    End Sub

    ''' <summary>
    ''' There is no declared return type, so the function returns Object. The result is the rename
    ''' dialog's Target, read after the modal dialog closes.
    ''' </summary>
    Public Function EditRoute(ByVal objRoute As Route)
        ' Edit a route

        ' This dialog closes from its own event procedures
        Init.RouteRename = New FormRouteRename(objRoute)
        Init.RouteRename.ShowDialog()
        EditRoute = Init.RouteRename.Target
    End Function

    ''' <summary>
    ''' Returns Nothing when the user confirms, so the caller can clear the routes tree through
    ''' PrintRoute. Returns the untouched route on Cancel.
    ''' </summary>
    Public Function RemoveRoute(ByVal objRoute As Route) As Route
        ' Remove a route

        If ModErrorHandler.DisplayUserDialog("This action will delete the route.", _
                                             vbOKCancel, "Remove Route") = vbOK Then
            ' Remove from database and from the Routes menu
            ModDatabaseHandler.DeleteRoute(objRoute)
            ' Rebuilt after the database delete so the Routes menu no longer lists the removed
            ' route.
            CreateRoutesMenu()
            Return Nothing
        Else
            Return objRoute
        End If

    End Function

    ''' <summary>
    ''' Lets the user pick a PLN file and shows the route parsed from it. The dialog starts in the
    ''' user's Documents folder, preferring its "Flight Simulator Files" subfolder when that exists.
    ''' </summary>
    Public Sub ImportRoute()
        ' Import a route using an XML PLN file
        Dim objRoute As Route
        Dim drImportResult As DialogResult
        Dim strMyDocumentsPath As String
        Dim strRecommendedPath As String

        strMyDocumentsPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        If Directory.Exists(strMyDocumentsPath & "\Flight Simulator Files") Then
            strRecommendedPath = strMyDocumentsPath & "\Flight Simulator Files"
        ElseIf Directory.Exists(strMyDocumentsPath) Then
            strRecommendedPath = strMyDocumentsPath
        Else
            ' With Nothing as InitialDirectory the file dialog falls back to its own default
            ' location.
            strRecommendedPath = Nothing
        End If

        Init.Framework.OpenFileDialogPLN.InitialDirectory = strRecommendedPath

        drImportResult = Init.Framework.OpenFileDialogPLN.ShowDialog()

        If drImportResult = Windows.Forms.DialogResult.OK Then
            ' A Nothing result from the file parser leaves the current tree as it was.
            objRoute = ModFileHandler.OpenPLNRoute(Init.Framework.OpenFileDialogPLN.FileName)
            If Not objRoute Is Nothing Then
                PrintRoute(objRoute)
            End If
        ElseIf drImportResult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
    End Sub

    Public Sub OpenRoute()
        ' Open a route
        Init.RouteOpen = New FormRouteOpen
        Init.RouteOpen.ShowDialog()
        ' The open dialog exposes the chosen route through its Route property. Nothing means no
        ' route was chosen and nothing is printed.
        If Not (Init.RouteOpen.Route Is Nothing) Then
            PrintRoute(Init.RouteOpen.Route)
        End If
    End Sub

    Public Sub OrganizeRoutes()
        ' Organize routes
        Init.RoutesOrganize = New FormRoutesOrganize
        Init.RoutesOrganize.ShowDialog()
    End Sub

    ''' <summary>
    ''' strFindType is handed to the find dialog unchanged. Its meaning is defined by FormFind.
    ''' </summary>
    Public Sub FindItem(ByVal strFindType As String)
        ' Show find functionality
        ' This dialog closes from its own event procedures
        Init.Find = New FormFind(strFindType)
        Init.Find.ShowDialog()
    End Sub

    Public Sub GoToAirport()
        ' Go to airport
        Dim blWhichFind As Boolean
        Dim objAirport As Airport

        blWhichFind = False
        ' The value passed to the dialog is True, because this assignment overwrites the False
        ' above.
        blWhichFind = True

        Init.RouteAirport = New FormRouteAirport(Nothing, blWhichFind)
        Init.RouteAirport.ShowDialog()
        objAirport = Init.RouteAirport.Airport
        If Not objAirport Is Nothing Then
            ' Only the ICAO code is passed on, so LocateAirport finds the airport again by that
            ' code.
            LocateAirport(objAirport.ICAOCode)
        End If
    End Sub

    ''' <summary>
    ''' Handles a HelpRequested event by opening a non-modal help box at the mouse position when the
    ''' sender's Tag holds a Helper.
    ''' </summary>
    Public Sub DisplayHelp(sender As Object, he As System.Windows.Forms.HelpEventArgs)
        ' Show help window
        Dim helpLocation As Point = he.MousePos
        Dim objSender As Control

        ' DirectCast throws if sender is not a Control, and a Nothing sender is caught by the
        ' check below.
        objSender = DirectCast(sender, Control)

        If Not objSender Is Nothing Then
            If TypeOf objSender.Tag Is Helper Then
                ' Shifting the point 5 pixels left and up places the box's corner just under the
                ' mouse pointer.
                helpLocation.Offset(-5, -5)

                Init.HelpBox = New FormHelpBox(DirectCast(objSender.Tag, Helper))
                ' Manual start position is needed or the Location set next would be ignored.
                Init.HelpBox.StartPosition = FormStartPosition.Manual
                Init.HelpBox.Location = helpLocation
                Init.HelpBox.Show()
            End If
        End If

        ' Handled is set even when no Helper was found, so the control's default help processing
        ' never runs.
        he.Handled = True
    End Sub

    ''' <summary>
    ''' Keeps only the digits 0 to 9, in their original order. For example, "A-12 b3" gives "123".
    ''' An empty string gives "", and Nothing fails on Length.
    ''' </summary>
    Public Function ParseNumericOnString(ByVal strUgly As String) As String
        ' Strip non-numeric characters
        Dim i As Integer
        Dim strClean As String
        Dim strSingleCharacter As String
        strClean = ""

        ' Mid is 1-based, so the loop runs from 1 to Length. InStr returns 0 when the character is
        ' absent, so "> 0" means it is in the allowed set.
        For i = 1 To strUgly.Length
            strSingleCharacter = Mid(strUgly, i, 1)
            If InStr("0123456789", strSingleCharacter) > 0 Then
                strClean = strClean & strSingleCharacter
            End If
        Next

        ParseNumericOnString = strClean
    End Function

    ''' <summary>
    ''' Keeps characters found in the list 0 to 9 plus A to F. For example, "#1F-2A" gives "1F2A".
    ''' </summary>
    Public Function ParseHexOnString(ByVal strUgly As String) As String
        ' Strip non-hexadecimal characters
        Dim i As Integer
        Dim strClean As String
        Dim strSingleCharacter As String
        strClean = ""

        For i = 1 To strUgly.Length
            strSingleCharacter = Mid(strUgly, i, 1)
            If InStr("0123456789ABCDEF", strSingleCharacter) > 0 Then
                strClean = strClean & strSingleCharacter
            End If
        Next

        ParseHexOnString = strClean
    End Function


    ''' <summary>
    ''' Keeps Latin letters and digits, and also the six letters Å, Ä, Ö, å, ä and ö when
    ''' blIncludeNordic is True (the default). For example, "K-9 unit!" gives "K9unit".
    ''' </summary>
    Public Function ParseAlphaNumericOnString(ByVal strUgly As String, Optional ByVal blIncludeNordic As Boolean = True) As String
        ' Strip non-alphanumeric characters
        Dim i As Integer
        Dim strClean As String
        Dim strSingleCharacter As String
        Dim strCharacterList As String
        strClean = ""
        If blIncludeNordic Then
            strCharacterList = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZÅÄÖabcdefghijklmnopqrstuvwxyzåäö"
        Else
            strCharacterList = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        End If


        For i = 1 To strUgly.Length
            strSingleCharacter = Mid(strUgly, i, 1)
            If InStr(strCharacterList, strSingleCharacter) > 0 Then
                strClean = strClean & strSingleCharacter
            End If
        Next

        ParseAlphaNumericOnString = strClean
    End Function

    ''' <summary>
    ''' Every apostrophe becomes an acute accent, so "O'Hare" turns into "O´Hare". The text no
    ''' longer holds the quote character that ends SQL string literals, and the change cannot be
    ''' undone from the result.
    ''' </summary>
    Public Function ParseSQLString(ByVal strUgly As String) As String
        ' Replace single quotes with acute accents
        Dim strClean As String

        strClean = strUgly.Replace("'", "´")

        Return strClean
    End Function

    Public Function IsValidEmail(strIn As String) As Boolean
        ' Return true if strIn is in valid e-mail format.
        Return Regex.IsMatch(strIn, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function

    ''' <summary>
    ''' Scores a password from 0 to 5, giving one point each for reaching minLength, having a
    ''' lowercase letter, an uppercase letter, a digit, and not being a listed common word.
    ''' </summary>
    Public Function PasswordCheck(ByVal Password As String, ByVal minLength As Integer) As Integer

        Dim count As Integer

        Dim ch As String

        Dim hasminlength As Boolean = False

        Dim hasLowerchar As Boolean = False

        Dim hasNum As Boolean = False

        Dim hasUpperCase As Boolean = False

        Dim hasNotaDictionaryWord As Boolean = False

        Dim lowerCaseLetters As String = "abcdefghijklmnopqrstuvwxyz"

        Dim nums As String = "1234567890"

        Dim upperCaseLetters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"


        ' Len treats Nothing as length 0, so a Nothing password fails this test whenever minLength
        ' is above 0.
        If Len(Password) >= minLength Then
            hasminlength = True
        End If


        ' ------------------------------------------

        ' Loop through length of the password

        ' checking for criteria matches

        ' ------------------------------------------

        For count = 1 To Len(Password)

            ch = Mid(Password, count, 1)

            ' vbBinaryCompare makes the letter tests case-exact, so "a" counts only as lowercase
            ' and "A" only as uppercase.
            If InStr(1, lowerCaseLetters, ch, vbBinaryCompare) Then
                hasLowerchar = True
            End If

            If InStr(1, upperCaseLetters, ch, vbBinaryCompare) Then
                hasUpperCase = True
            End If

            If InStr(1, nums, ch, vbBinaryCompare) Then
                hasNum = True
            End If

        Next


        ' Check the common password dictionary

        If InStr(PasswordDisallowedDictionary(), "|" & LCase(Password) & "|", vbBinaryCompare) = 0 Then
            ' notInDictionary

            hasNotaDictionaryWord = True

        End If


        ' -----------------------------------------

        ' Evaluation (maximum criteria match count is 5)

        ' -----------------------------------------

        If hasminlength Then
            ' Without this point the function's return value starts at its default of 0, and the
            ' increments below build on that. For example, "Abc1" with minLength 8 scores
            ' 0+1+1+1+1 = 4.
            PasswordCheck = 1
        End If

        If hasLowerchar Then

            PasswordCheck = PasswordCheck + 1

        End If

        If hasUpperCase Then

            PasswordCheck = PasswordCheck + 1

        End If


        If hasNum Then

            PasswordCheck = PasswordCheck + 1

        End If


        If hasNotaDictionaryWord Then

            PasswordCheck = PasswordCheck + 1

        End If

    End Function

    ''' <summary>
    ''' Builds the disallowed-word list as one string in which every entry is written as "|word|".
    ''' Adjacent entries therefore meet as "||", and PasswordCheck searches this string for
    ''' "|word|".
    ''' </summary>
    Public Function PasswordDisallowedDictionary() As String
        Dim strDict As String

        strDict = ""

        strDict += "|password|"
        strDict += "|test|"
        strDict += "|qwerty|"
        strDict += "|asdf|"
        strDict += "|1234|"
        strDict += "|simflight|"
        strDict += "|flightsim|"
        strDict += "|lorravo|"
        strDict += "|flightbag|"
        strDict += "|pilot|"
        strDict += "|0000|"
        strDict += "|chart|"
        strDict += "|plane|"
        strDict += "|air|"
        strDict += "|internet|"
        strDict += "|download|"
        strDict += "|flight|"
        strDict += "|username|"
        strDict += "|pass|"
        strDict += "|secret|"
        strDict += "|strong|"
        strDict += "|pwd|"

        Return strDict
    End Function

    ''' <summary>
    ''' Refills the chart list from the loaded airport's chart array, keeping only charts that pass
    ''' both the text filter and the chart-type toggle buttons. Each kept chart gets the icon for
    ''' its type.
    ''' </summary>
    Public Sub FillChartList()
        ' Prepare and show the chart list for airport
        If Not Init.Framework.objCurrentlyLoadedAirport Is Nothing Then
            Dim objAirportChart As AirportChart
            Dim strChartType As String
            Dim objListViewItem As ListViewItem
            Dim strChartInfo As String
            Dim strChartFilter As String

            strChartFilter = Init.Framework.TextBoxChartFilter.Text.Trim

            Init.Framework.ListViewAirportCharts.BeginUpdate()
            Init.Framework.ListViewAirportCharts.Items.Clear()

            For Each objAirportChart In Init.Framework.arAirportChartList
                strChartType = ""

                strChartInfo = FormatChartInfo(objAirportChart, False)

                ' An empty filter lets every chart through. Otherwise the filter is a
                ' case-insensitive substring test on the formatted chart text, for example "ils"
                ' matching "ILS RWY 09".
                If strChartFilter.Length = 0 OrElse (strChartInfo.ToLower.IndexOf(strChartFilter.ToLower) >= 0) Then
                    objListViewItem = New ListViewItem(strChartInfo)
                    objListViewItem.Tag = objAirportChart

                    ' The type letter is read from a fixed position in ChartCode: index 4 for
                    ' source "L" and index 6 for other sources. Codes shorter than that make
                    ' Substring throw.
                    If Init.Framework.objCurrentlyLoadedAirport.Source = "L" Then
                        ' For source "L", a letter outside g, d, a and t leaves the type empty.
                        ' Such a chart skips every toggle check and gets no icon, but is still
                        ' listed.
                        If objAirportChart.ChartCode.Substring(4, 1) = "g" Then
                            strChartType = "G"
                        ElseIf objAirportChart.ChartCode.Substring(4, 1) = "d" Then
                            strChartType = "D"
                        ElseIf objAirportChart.ChartCode.Substring(4, 1) = "a" Then
                            strChartType = "A"
                        ElseIf objAirportChart.ChartCode.Substring(4, 1) = "t" Then
                            strChartType = "T"
                        End If
                    Else
                        ' For other sources, every letter not listed falls to "G". For example, an
                        ' "i" at index 6 yields type "T" and icon 62.
                        If objAirportChart.ChartCode.Substring(6, 1) = "d" Then
                            strChartType = "D"
                        ElseIf objAirportChart.ChartCode.Substring(6, 1) = "a" Then
                            strChartType = "A"
                        ElseIf objAirportChart.ChartCode.Substring(6, 1) = "i" Or objAirportChart.ChartCode.Substring(6, 1) = "m" Or _
                            objAirportChart.ChartCode.Substring(6, 1) = "p" Or objAirportChart.ChartCode.Substring(6, 1) = "h" Then
                            strChartType = "T"
                        Else
                            strChartType = "G"
                        End If
                    End If

                    ' Continue For skips the Add below, so a chart whose type button is unchecked
                    ' is left out of the list.
                    If strChartType = "G" And Not Init.Framework.ToolStripButtonChartTypeG.Checked Then
                        Continue For
                    End If

                    If strChartType = "D" And Not Init.Framework.ToolStripButtonChartTypeD.Checked Then
                        Continue For
                    End If

                    If strChartType = "A" And Not Init.Framework.ToolStripButtonChartTypeA.Checked Then
                        Continue For
                    End If

                    If strChartType = "T" And Not Init.Framework.ToolStripButtonChartTypeT.Checked Then
                        Continue For
                    End If

                    If strChartType = "G" Then
                        objListViewItem.ImageIndex = 59
                    ElseIf strChartType = "D" Then
                        objListViewItem.ImageIndex = 60
                    ElseIf strChartType = "A" Then
                        objListViewItem.ImageIndex = 61
                    ElseIf strChartType = "T" Then
                        objListViewItem.ImageIndex = 62
                    End If

                    Init.Framework.ListViewAirportCharts.Items.Add(objListViewItem)
                End If
            Next

            Init.Framework.ListViewAirportCharts.EndUpdate()
        Else
            ' This path clears the list without BeginUpdate, since only a single clear is done.
            Init.Framework.ListViewAirportCharts.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the "other downloads" list from Init.Framework.arOdi, showing only AIX, EIX and VIX
    ''' items. Each item gets a status and an action derived from the download queue and the
    ''' installed index version stored in product settings, and the previously selected item is
    ''' brought back into view.
    ''' </summary>
    Public Sub UpdateOtherDownloadTable()
        Cursor.Current = Cursors.WaitCursor

        ' Update the other downloads table view in the downloads tab
        Dim objNewColor As Drawing.Color
        Dim objNewColor2 As Drawing.Color
        Dim objNewColor3 As Drawing.Color
        Dim scItems As ListView.SelectedListViewItemCollection
        Dim odiItem As OtherDownloadItem
        Dim i As Integer
        Dim j As Integer
        Dim intProductImageIndex As Integer
        Dim objDownloadItem As XPListview.XPListViewItem
        Dim objSelectedItem As XPListview.XPListViewItem = Nothing
        Dim strLastID As String
        Dim strCurrentID As String
        Dim strStatus As String
        Dim strAction As String

        strStatus = ""
        strAction = ""
        strLastID = ""

        ' Lets pending window messages run, such as the wait-cursor change, before the list is
        ' rebuilt.
        Application.DoEvents()

        scItems = Init.Framework.XpListViewDownloadOther.SelectedItems
        ' The selection is remembered by ID before Items.Clear, because the item objects are
        ' recreated below. Tag is read late-bound here and holds the OtherDownloadItem set further
        ' down.
        If scItems.Count > 0 Then strLastID = scItems.Item(0).Tag.ID

        Init.Framework.XpListViewDownloadOther.SuspendLayout()

        Init.Framework.XpListViewDownloadOther.BeginUpdate()
        Init.Framework.XpListViewDownloadOther.Items.Clear()

        Dim strThisType As String = ""
        Dim strNewerIndex As String
        For Each odiItem In Init.Framework.arOdi
            If Not odiItem.Type = "AIX" And Not odiItem.Type = "EIX" And Not odiItem.Type = "VIX" Then
                Continue For
            Else
                ' A queued item is greyed out and gets no action, whatever version is installed.
                If ModDatabaseHandler.DownloadQueueItemExists(odiItem.Type, odiItem.Version.ToString) Then
                    strStatus = "In download queue"
                    strAction = ""
                    objNewColor = System.Drawing.Color.Gray
                    objNewColor2 = System.Drawing.Color.Gray
                    objNewColor3 = System.Drawing.Color.White
                Else
                    ' Color.Empty leaves the first three columns in the list's default text color.
                    objNewColor = System.Drawing.Color.Empty
                    If odiItem.Type = "AIX" Then
                        strNewerIndex = ModDatabaseHandler.GetProductSetting("airportIndexVersion").ToString
                        ' A stored setting containing a hyphen after the first character keeps
                        ' only the second segment. For example, "x-1.2.3" becomes "1.2.3". New
                        ' Version throws if the remaining text is not a valid version string.
                        If strNewerIndex.IndexOf("-") > 0 Then
                            strNewerIndex = strNewerIndex.Split("-"c)(1)
                        End If
                        Dim objCurrentIndexVersion As Version

                        If strNewerIndex.Trim.Length > 0 Then
                            objCurrentIndexVersion = New Version(strNewerIndex)
                        Else
                            objCurrentIndexVersion = Nothing
                        End If

                        ' "Outdated" means the item's version is newer than the installed one
                        ' according to IsV1NewerThanV2. An installed version that is not older
                        ' gives "Installed", and an empty setting gives "Never installed".
                        If Not objCurrentIndexVersion Is Nothing AndAlso ModApplicationHandler.IsV1NewerThanV2(odiItem.Version, objCurrentIndexVersion) Then
                            strStatus = "Outdated"
                            objNewColor2 = System.Drawing.Color.Red
                            strAction = "Update"
                            objNewColor3 = System.Drawing.Color.White
                        ElseIf Not objCurrentIndexVersion Is Nothing Then
                            strStatus = "Installed"
                            objNewColor2 = System.Drawing.Color.Green
                            strAction = "Reinstall"
                            objNewColor3 = System.Drawing.Color.White
                        Else
                            strStatus = "Never installed"
                            objNewColor2 = System.Drawing.Color.Black
                            strAction = "Install"
                            objNewColor3 = System.Drawing.Color.White
                        End If
                    ElseIf odiItem.Type = "EIX" Then
                        strNewerIndex = ModDatabaseHandler.GetProductSetting("enrouteChartIndexVersion").ToString
                        If strNewerIndex.IndexOf("-") > 0 Then
                            strNewerIndex = strNewerIndex.Split("-"c)(1)
                        End If
                        Dim objCurrentIndexVersion As Version

                        If strNewerIndex.Trim.Length > 0 Then
                            objCurrentIndexVersion = New Version(strNewerIndex)
                        Else
                            objCurrentIndexVersion = Nothing
                        End If

                        If Not objCurrentIndexVersion Is Nothing AndAlso ModApplicationHandler.IsV1NewerThanV2(odiItem.Version, objCurrentIndexVersion) Then
                            strStatus = "Outdated"
                            objNewColor2 = System.Drawing.Color.Red
                            strAction = "Update"
                            objNewColor3 = System.Drawing.Color.White
                        ElseIf Not objCurrentIndexVersion Is Nothing Then
                            strStatus = "Installed"
                            objNewColor2 = System.Drawing.Color.Green
                            strAction = "Reinstall"
                            objNewColor3 = System.Drawing.Color.White
                        Else
                            strStatus = "Never installed"
                            objNewColor2 = System.Drawing.Color.Black
                            strAction = "Install"
                            objNewColor3 = System.Drawing.Color.White
                        End If
                    ElseIf odiItem.Type = "VIX" Then
                        strNewerIndex = ModDatabaseHandler.GetProductSetting("videoIndexVersion").ToString
                        If strNewerIndex.IndexOf("-") > 0 Then
                            strNewerIndex = strNewerIndex.Split("-"c)(1)
                        End If
                        Dim objCurrentIndexVersion As Version

                        If strNewerIndex.Trim.Length > 0 Then
                            objCurrentIndexVersion = New Version(strNewerIndex)
                        Else
                            objCurrentIndexVersion = Nothing
                        End If

                        If Not objCurrentIndexVersion Is Nothing AndAlso ModApplicationHandler.IsV1NewerThanV2(odiItem.Version, objCurrentIndexVersion) Then
                            strStatus = "Outdated"
                            objNewColor2 = System.Drawing.Color.Red
                            strAction = "Update"
                            objNewColor3 = System.Drawing.Color.White
                        ElseIf Not objCurrentIndexVersion Is Nothing Then
                            strStatus = "Installed"
                            objNewColor2 = System.Drawing.Color.Green
                            strAction = "Reinstall"
                            objNewColor3 = System.Drawing.Color.White
                        Else
                            strStatus = "Never installed"
                            objNewColor2 = System.Drawing.Color.Black
                            strAction = "Install"
                            objNewColor3 = System.Drawing.Color.White
                        End If
                    Else
                        strStatus = "Unknown item"
                        objNewColor2 = System.Drawing.Color.Pink
                        objNewColor3 = System.Drawing.Color.White
                    End If
                End If
                If odiItem.Type = "AIX" Then
                    intProductImageIndex = 12
                ElseIf odiItem.Type = "EIX" Then
                    intProductImageIndex = 50
                ElseIf odiItem.Type = "VIX" Then
                    intProductImageIndex = 47
                ElseIf odiItem.Type = "DAC" Then
                    intProductImageIndex = 37
                Else
                    intProductImageIndex = 38
                End If

                ' The action text always ends in " - ". For example, "Update" becomes "Update - ",
                ' and a queued item shows just " - ".
                strAction = strAction & " - "
                strCurrentID = ""
                objDownloadItem = New XPListview.XPListViewItem(New String() {odiItem.Name, _
                        odiItem.Version.ToString, odiItem.Comments, strStatus, strAction}, intProductImageIndex)

                ' Columns 3 and 4 get their own colors below, so status (column 3) shows red,
                ' green, black or grey and action (column 4) shows white.
                objDownloadItem.UseItemStyleForSubItems = True

                objDownloadItem.ForeColor = objNewColor
                objDownloadItem.SubItems(0).ForeColor = objNewColor
                objDownloadItem.SubItems(1).ForeColor = objNewColor
                objDownloadItem.SubItems(2).ForeColor = objNewColor

                objDownloadItem.SubItems(3).ForeColor = objNewColor2
                ' Naming the status sub-items lets other code find them by "Status1" and "Status2"
                ' rather than by position.
                objDownloadItem.SubItems(3).Name = "Status1"
                objDownloadItem.SubItems(4).ForeColor = objNewColor3
                objDownloadItem.SubItems(4).Name = "Status2"

                objDownloadItem.Tag = odiItem

                ' The expression equals Not odiItem.DebugMode, so items flagged DebugMode are
                ' built but never added.
                If False Or Not odiItem.DebugMode Then
                    i = Init.Framework.XpListViewDownloadOther.Items.Add(objDownloadItem).Index

                    If odiItem.ID = strLastID Then
                        objSelectedItem = objDownloadItem
                    End If
                End If
                strThisType = odiItem.Type
            End If
        Next odiItem

        ' Sorting and grouping change item positions, so the remembered item's Index is read only
        ' afterwards.
        Init.Framework.XpListViewDownloadOther.Sort()
        Init.Framework.XpListViewDownloadOther.AutoGroupByColumn(0)
        If Not objSelectedItem Is Nothing Then j = objSelectedItem.Index

        Init.Framework.XpListViewDownloadOther.ResumeLayout()

        Init.Framework.XpListViewDownloadOther.EndUpdate()

        ' Only an index above 0 is scrolled to. The first row is already at the top after a
        ' rebuild.
        If j > 0 Then Init.Framework.XpListViewDownloadOther.EnsureVisible(j)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The menu item's Checked state acts as the fullscreen flag. Turning fullscreen off restores
    ''' the window chrome and a 760×648 normal window, and turning it on removes the border and
    ''' maximizes.
    ''' </summary>
    Public Sub ToggleFullscreen()
        If Init.Framework.FullscreenModeToolStripMenuItem.Checked Then
            With Init.Framework
                .MaximizeBox = True
                .MinimizeBox = True
                .ControlBox = True
                .TopMost = False
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                .WindowState = FormWindowState.Normal
                .Height = 648
                .Width = 760
            End With
            Init.Framework.FullscreenModeToolStripMenuItem.Checked = False
        Else
            With Init.Framework
                ' The window is set to Normal before the border is removed. That way the Maximized
                ' assignment below is a real state change, applied to a borderless window.
                .WindowState = FormWindowState.Normal
                .Refresh()
                .MaximizeBox = False
                .MinimizeBox = False
                .ControlBox = False
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                .WindowState = FormWindowState.Maximized
                .Refresh()
            End With
            Init.Framework.FullscreenModeToolStripMenuItem.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Starts an asynchronous user lookup at "users/{id}?token={token}", for example
    ''' "users/42?token=…". The reply goes to OnServerSync, and a failure goes to OnServerSyncFail.
    ''' </summary>
    Public Sub ServerSync()
        SetErrorLog("SS auth")
        Dim rest As New RESTUtility(Init.Framework.BaseURI)

        ' The subscription flag is cleared before the request, so it stays False unless the
        ' callback sets it again.
        Init.Framework.blSubscription = False
        rest.Get(Of OAuthUserResponseObject)("users/" & Init.Framework.intUserID.ToString & "?token=" & Init.Framework.strAccessToken, _
                                             AddressOf OnServerSync, AddressOf OnServerSyncFail)
    End Sub

    ''' <summary>
    ''' Requests the user's access list at "users/{id}/access/data?token={token}", with replies
    ''' going to OnServerSyncUserAccess or OnServerSyncUserAccessFail.
    ''' </summary>
    Public Sub ServerSyncUserAccess()
        SetErrorLog("SS uacc")
        Dim rest As New RESTUtility(Init.Framework.BaseURI)

        ' The subscription list is emptied first so the callback fills it from fresh data only.
        Init.Framework.arSubscriptions.Clear()
        Dim dttExpires As Date = CDate("1970-01-01 00:00:00")
        rest.Get(Of List(Of OAuthUserAccessObject))("users/" & Init.Framework.intUserID.ToString & "/access/data?token=" & Init.Framework.strAccessToken, _
                                             AddressOf OnServerSyncUserAccess, AddressOf OnServerSyncUserAccessFail)
    End Sub
End Module
