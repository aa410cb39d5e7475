Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Module ModFileHandler

    ''' <summary>
    ''' Returns the chart bytes taken from the airport's .apt archive. Decryption is tried first
    ''' with the hashed key and then, if that fails, with the SimpleCrypt key.
    ''' </summary>
    Public Function ReadAirportChart(ByVal objChart As AirportChart) As Byte()
        ' Purpose   : Reads a zipped and encrypted airport chart into memory
        ' Access    : Public
        ' Inputs    : objChart - AirportChart object to be read
        ' Returns   : Byte array of zip file contents
        ' Notes     :

        ' Variable declaration
        Dim strAirportChartPath As String
        Dim strChartFileName As String
        Dim strChartCompressedFileName As String
        Dim blIsChartCompressed As Boolean
        Dim bytChartContents() As Byte
        Dim objAirportChartStream As MemoryStream
        Dim objZipEntry As ZipEntry
        Dim objZipInputStream As ZipInputStream
        Dim intBytesRead As Integer
        Dim blUseAltUnlockMode As Boolean
        Dim strKey1 As String
        Dim strKey2 As String

        ' Set to default
        Dim strTagName As String = "ndac"

        ' Initialize the memory stream
        objAirportChartStream = New MemoryStream

        ' Generate file paths
        strAirportChartPath = strDataPath & "apt\" & objChart.Airport.ICAOCode.ToLower & ".apt"
        ' Entry names are built from ChartCode as given and compared case-sensitively with the
        ' names stored in the archive. The archive path uses the lowercased ICAO code, e.g. ICAO
        ' "EHAM" opens "apt\eham.apt".
        strChartFileName = objChart.ChartCode & ".pdf"
        strChartCompressedFileName = objChart.ChartCode & ".ndac"

        ' Default state is uncompressed
        blIsChartCompressed = False

        ' Initialize the security providers
        strKey1 = SimpleCrypt("CHART_KEY_PLACEHOLDER" & objChart.Airport.ICAOCode.ToLower)
        ' Both keys use the lowercased ICAO code, so the case in which the airport code is stored
        ' does not change the password.
        strKey2 = SimpleHash.ComputeHash(objChart.Airport.ICAOCode.ToLower, "SHA256", System.Text.Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))

        ' Set to default
        blUseAltUnlockMode = False

        ' Declare the buffer that the compressed chart contents will be read into
        ReDim bytChartContents(4096)

        ' Initialize the Zip extractor object, try to open the file as read only
        Try
            objZipInputStream = New ZipInputStream(New FileStream(strAirportChartPath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The chart could not be opened." & vbNewLine & vbNewLine & "File: " & strChartFileName & " (" & strAirportChartPath & ")." & vbNewLine & vbNewLine & _
                              "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Airport Chart File", True, "Error reading airport chart file " & strChartFileName & " (" & strAirportChartPath & "), error: " & ex.Message, False)
            ' ReDim bytChartContents(0) makes an array of length 1 holding a single zero byte, not
            ' an empty array.
            ReDim bytChartContents(0)

            Return bytChartContents
        End Try

        ' Check if the password is correct
        If Not objZipInputStream Is Nothing Then
            ' Set the password
            objZipInputStream.Password = strKey2

            ' Probe pass. It opens the first entry with the hashed key and reads at most 4096
            ' bytes, only to see whether that key works. Any exception switches to the SimpleCrypt
            ' key. If the first entry is a directory, nothing is decrypted, so the hashed key
            ' stays in use.
            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

                ' Check if zip entry exists
                If Not objZipEntry Is Nothing Then
                    ' Check if the zip entry is a directory
                    If objZipEntry.IsDirectory = True Then
                        ' If so, skip reading it, it may cause an error

                    Else
                        ' Since everything checks out, start reading the data
                        intBytesRead = objZipInputStream.Read(bytChartContents, 0, 4096)

                    End If

                End If

            Catch ex As Exception
                ' If there is an error reading the zip entry, set the alt unlock mode to true
                blUseAltUnlockMode = True

            End Try

        End If

        ' If the default password failed, change the unlock system to be used
        If blUseAltUnlockMode = True Then
            strKey2 = strKey1

        End If

        ' Initialize the Zip extractor object, try to open the file as read only
        If Not objZipInputStream Is Nothing Then
            ' The file is reopened from the start. ZipInputStream is forward-only, and the probe
            ' has already moved past the first entry, which may be the chart itself.
            objZipInputStream.Close()
            objZipInputStream = New ZipInputStream(New FileStream(strAirportChartPath, FileMode.Open, FileAccess.Read))
            objZipInputStream.Password = strKey2

            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

            Catch ex As Exception
                DisplayUserDialog("The chart could not be opened." & vbNewLine & vbNewLine & "File: " & strChartFileName & " (" & strAirportChartPath & ")." & vbNewLine & vbNewLine & _
                                  "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Airport Chart File", True, "Error reading airport chart file " & strChartFileName & " (" & strAirportChartPath & "), error: " & ex.Message, False)
                ReDim bytChartContents(0)

                Return bytChartContents

            End Try

            ' Keep reading zip entries until we get to the file we need
            While Not objZipEntry Is Nothing
                ' Check if the zip entry matches the current file
                If objZipEntry.Name = strChartFileName Or objZipEntry.Name = strChartCompressedFileName Then
                    ' Indicate whether or not the chart is compressed
                    If objZipEntry.Name = strChartCompressedFileName Then
                        ' An entry named "<ChartCode>.ndac" is decrypted again with Decrypt after
                        ' unzipping; a ".pdf" entry is returned as stored. The first entry that
                        ' matches either name ends the search.
                        blIsChartCompressed = True
                    End If

                    ' If so, declare the buffer that will hold the chart contents
                    Dim bytChartBuffer(4096) As Byte
                    ' The buffer has 4097 elements (VB upper bound 4096), but each Read asks for
                    ' at most 4096 bytes.
                    intBytesRead = objZipInputStream.Read(bytChartBuffer, 0, 4096)

                    ' Read the file into the buffer
                    While intBytesRead > 0
                        objAirportChartStream.Write(bytChartBuffer, 0, intBytesRead)
                        intBytesRead = objZipInputStream.Read(bytChartBuffer, 0, 4096)

                    End While

                    Exit While
                End If

                ' Try to read the next entry
                Try
                    ' An error while moving to the next entry is treated like the end of the
                    ' archive. When nothing matched, the result is a zero-length array. A failed
                    ' open instead returns the one-byte array built by ReDim (0), so callers see
                    ' two different "empty" results.
                    objZipEntry = objZipInputStream.GetNextEntry

                Catch ex As Exception
                    objZipEntry = Nothing

                End Try

            End While

            ' Close the zip input stream
            If Not objZipInputStream Is Nothing Then objZipInputStream.Close()
        End If

        ' Return the output buffer contents
        If blIsChartCompressed = True Then
            ' Only the ".ndac" form needs this second step; ToArray returns a copy, so the memory
            ' stream can be closed afterwards.
            bytChartContents = Decrypt(objAirportChartStream.ToArray)
        Else
            bytChartContents = objAirportChartStream.ToArray
        End If

        ' Close the streams
        If Not objAirportChartStream Is Nothing Then objAirportChartStream.Close()

        Return bytChartContents
    End Function

    ''' <summary>
    ''' Same two-key scheme as ReadAirportChart, keyed on the lowercased chart code. The chart is
    ''' taken from its own .enc archive, or from the shared index archive when the region is "_IDX".
    ''' </summary>
    Public Function ReadEnrouteChart(ByVal objChart As EnrouteChart) As Byte()
        ' Purpose   : Reads a zipped and encrypted enroute chart into memory
        ' Access    : Public
        ' Inputs    : objChart - EnrouteChart object to be read
        ' Returns   : Byte array of zip file contents
        ' Notes     :

        ' Variable declaration
        Dim objEnrouteChartStream As New MemoryStream
        Dim objZipEntry As ZipEntry
        Dim objZipInputStream As ZipInputStream
        Dim intBytesRead As Integer
        Dim bytChartContents() As Byte
        Dim strEnrouteChartPath As String
        Dim strChartFileName As String
        Dim strKey2 As String
        Dim strKey1 As String
        Dim blUseAltUnlockMode As Boolean

        ' Initialize the security providers
        strKey1 = SimpleCrypt("CHART_KEY_PLACEHOLDER" & objChart.ChartCode.ToLower)
        strKey2 = SimpleHash.ComputeHash(objChart.ChartCode.ToLower, "SHA256", System.Text.Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))

        ' Set to default
        blUseAltUnlockMode = False

        'redim the buffer that will hold the chart contents
        ReDim bytChartContents(4096)

        ' Generate file paths. If we are reading the contents of an index file, read from a special archive, call the file "index.pdf" temporarily
        If objChart.ChartRegion = "_IDX" Then
            ' Index charts share a single archive, index.enc. Inside it, each chart is stored as
            ' "IDX.<ChartCode>.pdf".
            strEnrouteChartPath = strDataPath & "enc\index.enc"
            strChartFileName = "IDX." & objChart.ChartCode & ".pdf"
        Else
            ' This path uses ChartCode unchanged, while the password derivation uses
            ' ChartCode.ToLower.
            strEnrouteChartPath = strDataPath & "enc\" & objChart.ChartCode & ".enc"
            strChartFileName = objChart.ChartCode & ".pdf"
        End If

        ' Initialize the Zip extractor object, try to open the file as read only
        Try
            objZipInputStream = New ZipInputStream(New FileStream(strEnrouteChartPath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The enroute chart could not be opened." & vbNewLine & vbNewLine & "File: " & strEnrouteChartPath & vbNewLine & vbNewLine & _
                              "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Enroute Chart File", True, "Error reading enroute chart file " & strEnrouteChartPath & ", error: " & ex.Message, False)
            ReDim bytChartContents(0)

            Return bytChartContents
        End Try

        ' Check if the password is correct
        If Not objZipInputStream Is Nothing Then
            ' Set the password
            objZipInputStream.Password = strKey2

            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

                ' Check if zip entry exists
                If Not objZipEntry Is Nothing Then
                    ' Check if the zip entry is a directory
                    If objZipEntry.IsDirectory = True Then
                        ' If so, skip reading it, it may cause an error

                    Else
                        ' Since everything checks out, start reading the data
                        intBytesRead = objZipInputStream.Read(bytChartContents, 0, 4096)

                    End If

                End If

            Catch ex As Exception
                ' If there is an error reading the zip entry, set the alt unlock mode to true
                blUseAltUnlockMode = True
                ' The fallback is logged so that archives still needing the SimpleCrypt key can be
                ' found in the log.
                SetErrorLog("Alt unlock mode for enroute chart : " & strEnrouteChartPath)

            End Try

        End If

        ' If the default password failed, change the unlock system to be used
        If blUseAltUnlockMode = True Then
            strKey2 = strKey1

        End If

        ' Initialize the Zip extractor object, try to open the file as read only
        If Not objZipInputStream Is Nothing Then
            objZipInputStream.Close()
            objZipInputStream = New ZipInputStream(New FileStream(strEnrouteChartPath, FileMode.Open, FileAccess.Read))
            If objChart.ChartRegion = "_IDX" Then
                ' The index archive always uses this fixed password. The probe result is ignored
                ' here, although the probe above may still log a fallback for "_IDX" charts.
                objZipInputStream.Password = "CHART_KEY_PLACEHOLDER"
            Else
                objZipInputStream.Password = strKey2
            End If

            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

            Catch ex As Exception
                DisplayUserDialog("The enroute chart could not be opened." & vbNewLine & vbNewLine & "File: " & strEnrouteChartPath & vbNewLine & vbNewLine & _
                                  "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Enroute Chart File", True, "Error reading enroute chart file " & strEnrouteChartPath & ", error: " & ex.Message, False)
                ReDim bytChartContents(0)

                Return bytChartContents

            End Try

            ' Keep reading zip entries until we get to the file we need
            While Not objZipEntry Is Nothing
                ' Check if the zip entry matches the current file
                If objZipEntry.Name = strChartFileName Then
                    ' If so, declare the buffer that will hold the chart contents
                    Dim bytChartBuffer(4096) As Byte
                    intBytesRead = objZipInputStream.Read(bytChartBuffer, 0, 4096)

                    ' Read the file into the buffer
                    While intBytesRead > 0
                        objEnrouteChartStream.Write(bytChartBuffer, 0, intBytesRead)
                        intBytesRead = objZipInputStream.Read(bytChartBuffer, 0, 4096)

                    End While

                    Exit While

                End If

                ' Try to read the next entry
                Try
                    objZipEntry = objZipInputStream.GetNextEntry

                Catch ex As Exception
                    objZipEntry = Nothing

                End Try

            End While

            ' Close the zip input stream
            If Not objZipInputStream Is Nothing Then objZipInputStream.Close()

        End If

        ' Return the output buffer contents
        bytChartContents = objEnrouteChartStream.ToArray

        ' Close the streams
        If Not objEnrouteChartStream Is Nothing Then objEnrouteChartStream.Close()

        Return bytChartContents
    End Function

    ''' <summary>
    ''' Extracts "&lt;Code&gt;.wmv" from the .vid archive into a temporary file under strDataPath.
    ''' The return value is that file's path, or "" when the archive cannot be opened.
    ''' </summary>
    Public Function ReadVideo(ByVal objVideo As Video) As String
        ' Purpose   : Reads a zipped and encrypted video into memory
        ' Access    : Public
        ' Inputs    : objVideo - Video object to be read
        ' Returns   : Filename of temporary file that was created
        ' Notes     :

        ' Variable declaration
        Dim objAirportChartStream As FileStream
        Dim objZipEntry As ZipEntry
        Dim objZipInputStream As ZipInputStream
        Dim intBytesRead As Integer
        Dim strVideoPath As String
        Dim strVideoFileName As String
        Dim strTargetFileName As String
        Dim bytVideoContents() As Byte
        Dim blUseAltUnlockMode As Boolean
        Dim strKey1 As String
        Dim strKey2 As String

        ' Initialize the security providers
        strVideoPath = strDataPath & "vid\" & objVideo.Code & ".vid"
        strVideoFileName = objVideo.Code & ".wmv"
        ' The temporary name comes from GetTemporaryVideoName. CleanTemporaryVideoFiles only
        ' removes files ending in ".b.vid" inside the vid folder.
        strTargetFileName = strDataPath & GetTemporaryVideoName(objVideo)
        strKey1 = SimpleCrypt("CHART_KEY_PLACEHOLDER" & objVideo.Code.ToLower)
        strKey2 = SimpleHash.ComputeHash(objVideo.Code.ToLower, "SHA256", System.Text.Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))

        ' Set to default
        blUseAltUnlockMode = False

        ' redim the buffer that will hold the chart contents
        ReDim bytVideoContents(4096)

        ' Initialize the Zip extractor object, try to open the file as read only
        Try
            objZipInputStream = New ZipInputStream(New FileStream(strVideoPath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The video could not be opened." & vbNewLine & vbNewLine & "File: " & strVideoPath & vbNewLine & vbNewLine & _
                              "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Video File", True, "Error reading video file " & strVideoPath & ", error: " & ex.Message, False)
            Return ""
        End Try

        ' Check if the password is correct
        If Not objZipInputStream Is Nothing Then
            ' Set the password
            objZipInputStream.Password = strKey2

            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

                ' Check if zip entry exists
                If Not objZipEntry Is Nothing Then
                    ' Check if the zip entry is a directory
                    If objZipEntry.IsDirectory = True Then
                        ' If so, skip reading it, it may cause an error

                    Else
                        ' Since everything checks out, start reading the data
                        intBytesRead = objZipInputStream.Read(bytVideoContents, 0, 4096)

                    End If

                End If

            Catch ex As Exception
                ' If there is an error reading the zip entry, set the alt unlock mode to true
                blUseAltUnlockMode = True
                SetErrorLog("Alt unlock mode for video : " & strVideoPath)

            End Try

        End If

        ' If the default password failed, change the unlock system to be used
        If blUseAltUnlockMode = True Then
            strKey2 = strKey1

        End If

        ' Initialize the Zip extractor object, try to open the file as read only
        If Not objZipInputStream Is Nothing Then
            objZipInputStream.Close()
            objZipInputStream = New ZipInputStream(New FileStream(strVideoPath, FileMode.Open, FileAccess.Read))
            objZipInputStream.Password = strKey2

            Try
                ' Try to read the first zip entry
                objZipEntry = objZipInputStream.GetNextEntry

            Catch ex As Exception
                DisplayUserDialog("The video could not be opened." & vbNewLine & vbNewLine & "File: " & strVideoPath & vbNewLine & vbNewLine & _
                                  "Error: " & ex.Message, MsgBoxStyle.Critical, "Open Video File", True, "Error reading video file " & strVideoPath & ", error: " & ex.Message, False)
                Return ""

            End Try

            ' Keep reading zip entries until we get to the file we need
            While Not objZipEntry Is Nothing
                ' Check if the zip entry matches the current file
                If objZipEntry.Name = strVideoFileName Then
                    ' If so, declare the buffer that will hold the contents
                    Dim bytVideoBuffer(4096) As Byte

                    intBytesRead = objZipInputStream.Read(bytVideoBuffer, 0, 4096)

                    ' Initialize the stream
                    objAirportChartStream = New FileStream(strTargetFileName, FileMode.OpenOrCreate, FileAccess.Write)

                    ' Read the file into the buffer
                    Do While intBytesRead > 0
                        objAirportChartStream.Write(bytVideoBuffer, 0, intBytesRead)
                        intBytesRead = objZipInputStream.Read(bytVideoBuffer, 0, 4096)

                    Loop

                    ' Close the file stream
                    objAirportChartStream.Close()

                    Exit While
                End If

                ' Try to read the next entry
                Try
                    objZipEntry = objZipInputStream.GetNextEntry

                Catch ex As Exception
                    objZipEntry = Nothing

                End Try

            End While

            ' Close the zip input stream
            If Not objZipInputStream Is Nothing Then objZipInputStream.Close()
        End If

        ' The path is returned even when no "<Code>.wmv" entry was found, so the file may not
        ' exist when the caller receives it.
        Return strTargetFileName
    End Function

    ''' <summary>
    ''' Parses a .pln file line by line as name=value pairs. Returns Nothing if the first line is
    ''' not "[flightplan]", if a required value is missing or an airport is unknown, or if the file
    ''' cannot be read.
    ''' </summary>
    Public Function OpenPLNRoute(ByVal strFilePath As String) As Route
        ' Purpose   : Reads a Flight Simulator route file
        ' Access    : Public
        ' Inputs    : strFilePath - Full path to the .pln file which should be opened
        ' Returns   : Route object derived from .pln file
        ' Notes     :

        ' Variable declaration
        Dim intLineCount As Integer = 0
        Dim objAirport As Airport
        Dim objDepartureAirport As Airport
        Dim objDestinationAirport As Airport
        Dim objReturn As Route = Nothing
        Dim strParamName As String
        Dim strInputLine As String
        Dim blReturnNothing As Boolean
        Dim objStreamReader As StreamReader = Nothing

        Try
            ' Create the StreamReader object
            objStreamReader = New StreamReader(strFilePath)

            ' blReturnNothing is reset on every line, and the loop stops at the first line that
            ' sets it. At end of file, ReadLine gives Nothing, which falls through to Case Else
            ' and leaves it False, so a file read to the end returns the route.
            Do
                ' Increment line count
                intLineCount = intLineCount + 1

                ' Read the next line
                strInputLine = objStreamReader.ReadLine

                ' Get the name of the parameter within the line
                strParamName = GetPLNParamName(strInputLine)

                ' Set return value state
                blReturnNothing = True

                ' Extract the value from the parameter line
                Select Case strParamName
                    ' The title line must come before departure_id, destination_id and
                    ' alternate_id, because only this branch creates objReturn. If it comes later,
                    ' those branches dereference Nothing and the outer Catch reports "The file
                    ' could not be opened".
                    Case "title"
                        ' Get the title of the flight plan
                        If Len(GetPLNParamValue(strInputLine)) > 0 Then
                            ' Set return state
                            blReturnNothing = False

                            ' Set the return object
                            objReturn = New Route
                            objReturn.RouteName = GetPLNParamValue(strInputLine)
                        Else
                            ' No title specified
                            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "No value specified for the title parameter.", MsgBoxStyle.Critical, "Import Route", False, Nothing, False)
                        End If

                    ' Only the first four characters of the value are looked up, e.g. "EHAM2" is
                    ' searched as "EHAM".
                    Case "departure_id"
                        ' Set the departure airport of the route by finding the matching ICAO code in the current database
                        objDepartureAirport = GetAirportByICAOCode(Left(GetPLNParamValue(strInputLine), 4), False)

                        If Not objDepartureAirport Is Nothing Then
                            ' Set return state
                            blReturnNothing = False

                            ' Set the departure airport
                            objReturn.Departure = objDepartureAirport
                        Else
                            ' Airport not found
                            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "The departure airport was not found in the " & Framework.strApplicationName & " database.", MsgBoxStyle.Exclamation, "Import Route", False, Nothing, False)
                        End If

                    Case "destination_id"
                        ' Set the destination airport of the route by finding the matching ICAO code in the current database
                        objDestinationAirport = GetAirportByICAOCode(Left(GetPLNParamValue(strInputLine), 4), False)

                        If Not objDestinationAirport Is Nothing Then
                            ' Set return state
                            blReturnNothing = False

                            ' Set the destination airport
                            objReturn.Destination = objDestinationAirport
                        Else
                            ' Airport not found
                            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "The destination airport was not found in the " & Framework.strApplicationName & " database.", MsgBoxStyle.Exclamation, "Import Route", False, Nothing, False)
                        End If

                    Case "alternate_id"
                        ' Set the alternate airport of the route by finding the matching ICAO code in the current database
                        objAirport = GetAirportByICAOCode(Left(GetPLNParamValue(strInputLine), 4), False)

                        If Not objAirport Is Nothing Then
                            ' Set return state
                            blReturnNothing = False

                            ' Set the alternate airport
                            objReturn.Alternates = New Airport(0) {}
                            ' Only one alternate is kept. A later alternate_id line replaces the
                            ' earlier one.
                            objReturn.Alternates(0) = objAirport
                        Else
                            ' Airport not found
                            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "The alternate airport was not found in the " & Framework.strApplicationName & " database.", MsgBoxStyle.Exclamation, "Import Route", False, Nothing, False)
                        End If

                    Case Else
                        ' Lines without "=" (section headers, blank lines) and parameters not
                        ' listed above are accepted and skipped.
                        blReturnNothing = False

                        ' Check for existence of file signature
                        If intLineCount = 1 And strInputLine <> "[flightplan]" Then
                            ' File does not have a valid format
                            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "The file does not have a valid format.", MsgBoxStyle.Critical, "Import Route", False, Nothing, False)
                            blReturnNothing = True
                        End If

                End Select

            Loop Until strInputLine Is Nothing Or blReturnNothing = True

            ' Close the stream reader
            objStreamReader.Close()

            ' Return the output object
            If blReturnNothing = False Then
                Return objReturn
            Else
                Return Nothing
            End If

        Catch ex As Exception
            If Not objStreamReader Is Nothing Then objStreamReader.Close()
            ' File could not be opened
            DisplayUserDialog("An error occurred while importing the route." & vbNewLine & vbNewLine & "The file could not be opened.", MsgBoxStyle.Critical, "Import Route", False, Nothing, False)
            ' Any exception, including one raised by the parsing above, is reported to the user as
            ' a file that could not be opened.
            Return Nothing
        End Try

    End Function

    Private Function GetPLNParamValue(ByVal strParamString As String) As String
        ' Purpose   : Retrieve the value associated with a FS line parameter
        ' Access    : Private
        ' Inputs    : strParamString - FS parameter line
        ' Returns   : FS parameter value
        ' Notes     :

        If strParamString <> "" Then
            ' Returns the text after the first "=", untrimmed, e.g. "title=My Route" → Len 14 −
            ' position 6 → Right 8 = "My Route". A line without "=" is returned whole.
            Return Right(strParamString, Len(strParamString) - InStr(strParamString, "="))
        Else
            Return ""
        End If

    End Function

    Private Function GetPLNParamName(ByVal strParamString As String) As String
        ' Purpose   : Retrieve the name of a FS line parameter
        ' Access    : Private
        ' Inputs    : strParamString - FS parameter line
        ' Returns   : FS parameter name
        ' Notes     :

        If strParamString <> "" And InStr(strParamString, "=") > 0 Then
            ' Returns the text before the first "=", e.g. "title=My Route" → "title". Lines
            ' without "=" give "".
            Return Left(strParamString, InStr(strParamString, "=") - 1)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' strFileName is passed as a Directory.GetFiles search pattern, so "*" and "?" act as
    ''' wildcards. A missing directory throws.
    ''' </summary>
    Public Function FindFile(ByVal strPath As String, ByVal strFileName As String) As Boolean
        ' Purpose   : Checks if specified file exists
        ' Access    : Public
        ' Inputs    : strPath - Directory in which to look for the file
        '           : strFileName - Name of file to look for
        ' Returns   : Boolean indicating whether or not the file was found
        ' Notes     :

        If Directory.GetFiles(strPath, strFileName).Length > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' An existing destination file is overwritten.
    ''' </summary>
    Public Sub FileCopy(ByVal strSourcePath As String, ByVal strDestinationPath As String)
        ' Purpose   : Copies a file
        ' Access    : Public
        ' Inputs    : strSourcePath - Full path of file to be copied
        '           : strDestinationPath - Full path where file will be copied
        ' Returns   : Nothing
        ' Notes     :

        File.Copy(strSourcePath, strDestinationPath, True)
    End Sub

    ''' <summary>
    ''' File.Move throws if the destination already exists.
    ''' </summary>
    Public Sub FileMove(ByVal strSourcePath As String, ByVal strDestinationPath As String)
        ' Purpose   : Moves a file
        ' Access    : Public
        ' Inputs    : strSourcePath - Full path of file to be moved
        '           : strDestinationPath - Full path where file will be moved
        ' Returns   : Nothing
        ' Notes     :

        File.Move(strSourcePath, strDestinationPath)
    End Sub

    ''' <summary>
    ''' Deleting a file that does not exist does not throw; a missing directory in the path does.
    ''' </summary>
    Public Sub FileDelete(ByVal strPath As String)
        ' Purpose   : Removes a file from the file system
        ' Access    : Public
        ' Inputs    : strPath - Path to the file to be deleted
        ' Returns   : Nothing
        ' Notes     :

        File.Delete(strPath)
    End Sub

    Public Function FileExists(ByVal strPath As String) As Boolean
        ' Purpose   : Checks if a file exists
        ' Access    : Public
        ' Inputs    : strPath - Path to the file to be checked
        ' Returns   : Boolean indicating whether or not the file exists
        ' Notes     :

        Return File.Exists(strPath)
    End Function

    Public Function FolderExists(ByVal strPath As String) As Boolean
        ' Purpose   : Checks if a folder exists
        ' Access    : Public
        ' Inputs    : strPath - Path to the folder to be checked
        ' Returns   : Boolean indicating whether or not the folder exists
        ' Notes     :

        Return Directory.Exists(strPath)

    End Function

    ''' <summary>
    ''' Returns Nothing on success and the exception message on failure; it never throws. Line
    ''' breaks in the text are replaced so that each entry stays on one log line.
    ''' </summary>
    Public Function AppendErrorLog(ByVal strLogText As String) As String
        ' Purpose   : Appends text to the current log file
        ' Access    : Public
        ' Inputs    : strLogText - Text to be appended
        ' Returns   : String with error message (if any - otherwise Nothing)
        ' Notes     :

        ' Variable declaration
        Dim objStreamWriter As StreamWriter

        Try
            ' Set the stream writer to the current log file
            objStreamWriter = New StreamWriter(strLogPath & Framework.strLogFileName, True)

            ' Write to file
            objStreamWriter.WriteLine("[" & Date.Now.ToString & "] " & strLogText.Replace(vbNewLine, " "))

            ' close the file
            objStreamWriter.Close()

            ' No error
            Return Nothing
        Catch ex As Exception
            ' return the error
            Return ex.Message
        End Try
    End Function

    Public Sub CleanErrorLogs()
        ' Purpose   : Removes old log files
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        For Each sFile As String In Directory.GetFiles(strLogPath)
            ' Age is measured to midnight of today, not to the current time. For example, a file
            ' last written at 23:00 three days ago is 49 hours before midnight and is deleted,
            ' while one written at 01:00 two days ago (47 hours) is kept. Files written today
            ' never qualify. Every file in the log folder is checked, including the current log.
            If DateDiff(DateInterval.Hour, File.GetLastWriteTime(sFile), Date.Now.Date) > 48 Then
                Try
                    File.Delete(sFile)
                Catch ex As Exception
                    SetErrorLog("Could not delete log file " & sFile & ", error: " & ex.Message)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each ID maps to "&lt;ID&gt;.dat" in the download folder. A failed delete is logged and the
    ''' remaining IDs are still processed.
    ''' </summary>
    Public Sub RemoveDownloadFiles(ByVal arDownloadID() As String)
        ' Purpose   : Removes a downloaded file from the file system
        ' Access    : Public
        ' Inputs    : arDownloadID() - Array with IDs of downloaded packages to be deleted
        ' Returns   : Nothing
        ' Notes     :

        For Each strID As String In arDownloadID
            Try
                File.Delete(strDownloadPath & strID & ".dat")
            Catch ex As Exception
                SetErrorLog("Could not delete download file " & strDownloadPath & strID & ".dat, error: " & ex.Message)
            End Try
        Next strID
    End Sub

    ''' <summary>
    ''' strDataPath is created before its apt, enc and vid subfolders. The export, import and delete
    ''' routines below call Directory.GetFiles on these folders and throw if they are missing.
    ''' </summary>
    Public Sub CheckDirectories()
        ' Purpose   : Checks whether data directories exist on the file system and creates them if necessary
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        If Not Directory.Exists(strDownloadPath) Then
            Directory.CreateDirectory(strDownloadPath)
        End If

        If Not Directory.Exists(strLogPath) Then
            Directory.CreateDirectory(strLogPath)
        End If

        If Not Directory.Exists(strDataPath) Then
            Directory.CreateDirectory(strDataPath)
        End If

        If Not Directory.Exists(strDataPath & "apt\") Then
            Directory.CreateDirectory(strDataPath & "apt\")
        End If

        If Not Directory.Exists(strDataPath & "enc\") Then
            Directory.CreateDirectory(strDataPath & "enc\")
        End If

        If Not Directory.Exists(strDataPath & "vid\") Then
            Directory.CreateDirectory(strDataPath & "vid\")
        End If
    End Sub

    ''' <summary>
    ''' Any file whose name does not match a download queue item is deleted, including files not
    ''' created by the downloader.
    ''' </summary>
    Public Sub CleanDownloadFiles()
        ' Purpose   : Removes all packages in the download folder that are no longer in the download queue
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        Dim strFilePath As String
        Dim strFileName, arPathSplit() As String
        For Each strFilePath In Directory.GetFiles(strDownloadPath)
            ' Strip the path from the file name
            arPathSplit = strFilePath.Split("\"c)
            ' Replace removes every ".dat" in the name, not only a trailing one, e.g. "a.dat.dat"
            ' → "a". A file without ".dat" is checked under its full name.
            strFileName = arPathSplit(arPathSplit.Length - 1).Replace(".dat", String.Empty)

            ' Check if the file exists
            If ModDatabaseHandler.DownloadQueueItemExists(strFileName) = False Then
                ' If not, delete it
                Try
                    File.Delete(strFilePath)
                Catch ex As Exception
                    SetErrorLog("Could not delete download file " & strFilePath & ", error: " & ex.Message)
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' With blCleanAll False, a ".b.vid" file is deleted only while a video is loaded and the file
    ''' belongs to a different video code. When nothing is loaded, nothing is deleted.
    ''' </summary>
    Public Sub CleanTemporaryVideoFiles(ByVal blCleanAll As Boolean)
        ' Purpose   : Removes all temporary video files
        ' Access    : Public
        ' Inputs    : blCleanAll - Boolean indicating whether or not all files should be cleaned (once upon startup)
        ' Returns   : Nothing
        ' Notes     :

        If Directory.Exists(strDataPath & "vid\") = False Then
            SetErrorLog("File Handler Error: Could not detect video directory for cleanup [" & strDataPath & "vid\]")
            Exit Sub
        End If

        Dim strFilePath As String
        Dim strFileName, arPathSplit() As String
        Dim strVideoCode As String
        For Each strFilePath In Directory.GetFiles(strDataPath & "vid")
            ' Strip the path from the file name
            arPathSplit = strFilePath.Split("\"c)
            strFileName = arPathSplit(arPathSplit.Length - 1)

            ' Check if the file is a tempvid file
            If strFileName.EndsWith(".b.vid") Then
                ' Strip the video code from the file name
                strVideoCode = arPathSplit(arPathSplit.Length - 1).Replace(".b.vid", String.Empty)

                ' Check if a video is in use and the code differs from the currently playing video
                If blCleanAll = True Or ((Not Framework.objCurrentlyLoadedVideo Is Nothing) AndAlso Framework.objCurrentlyLoadedVideo.Code <> strVideoCode) Then
                    ' If not, delete the file
                    Try
                        File.Delete(strFilePath)
                    Catch ex As Exception
                        SetErrorLog("Could not delete tempvid file " & strFilePath & ", error: " & ex.Message)
                    End Try
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the whole KML document in memory from the airport index, sorted by country, city and
    ''' airport, and writes it through SaveTextToFile.
    ''' </summary>
    Public Sub GenerateAirportIndexKML(ByVal sFileName As String)
        ' Purpose   : Creates a KML file of the airport index
        ' Access    : Public
        ' Inputs    : sFileName - Filename of file
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim objDataSet As DataSet
        Dim objDataView As DataView
        Dim objDataRow As DataRow
        Dim sContent As String
        Dim x As Integer

        ' Start XML tree
        sContent = ""
        sContent = sContent & "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine
        sContent = sContent & "<kml xmlns=""http://earth.google.com/kml/2.0"">" & vbNewLine
        sContent = sContent & "<Document>" & vbNewLine
        sContent = sContent & "  <name>Lorravo Charts</name>" & vbNewLine
        sContent = sContent & "  <open>1</open>" & vbNewLine
        sContent = sContent & "  <Style id=""waypoint"">" & vbNewLine
        sContent = sContent & "    <IconStyle>" & vbNewLine
        sContent = sContent & "      <Icon>" & vbNewLine
        ' The two styles use the same icon sheet and differ only in the y offset (0 versus 32),
        ' which selects a different 32×32 cell.
        sContent = sContent & "        <href>root://icons/palette-2.png</href>" & vbNewLine
        sContent = sContent & "        <x>0</x>" & vbNewLine
        sContent = sContent & "        <y>0</y>" & vbNewLine
        sContent = sContent & "        <w>32</w>" & vbNewLine
        sContent = sContent & "        <h>32</h>" & vbNewLine
        sContent = sContent & "      </Icon>" & vbNewLine
        sContent = sContent & "    </IconStyle>" & vbNewLine
        sContent = sContent & "  </Style>" & vbNewLine
        sContent = sContent & "  <Style id=""waypointInstalled"">" & vbNewLine
        sContent = sContent & "    <IconStyle>" & vbNewLine
        sContent = sContent & "      <Icon>" & vbNewLine
        sContent = sContent & "        <href>root://icons/palette-2.png</href>" & vbNewLine
        sContent = sContent & "        <x>0</x>" & vbNewLine
        sContent = sContent & "        <y>32</y>" & vbNewLine
        sContent = sContent & "        <w>32</w>" & vbNewLine
        sContent = sContent & "        <h>32</h>" & vbNewLine
        sContent = sContent & "      </Icon>" & vbNewLine
        sContent = sContent & "    </IconStyle>" & vbNewLine
        sContent = sContent & "  </Style>" & vbNewLine
        sContent = sContent & "  <Folder>" & vbNewLine
        sContent = sContent & "    <name>Airport Index</name>" & vbNewLine
        sContent = sContent & "    <open>1</open>" & vbNewLine

        ' Query the airport index into a data set
        objDataSet = ModDatabaseHandler.GetAirportOnlineIndex("")

        ' Create a dataview which will hold the results
        objDataView = New DataView

        ' Set data view properties
        objDataView.Table = objDataSet.Tables("AirportIndex")
        objDataView.Sort = "countryName, cityName, airportName"

        ' Initialize the progress form
        GenericProgress = New FormGenericProgress
        GenericProgress.SetTitle("Export Airport Index to KML")
        ' The extra step is for saving. When the For loop ends, x equals Count, e.g. 3 rows leave
        ' x = 3 on a maximum of 4.
        GenericProgress.SetProgressMaximum(objDataView.Count + 1)
        GenericProgress.Show()

        ' Loop over all results contained within the data view set
        For x = 0 To objDataView.Count - 1
            GenericProgress.UpdateProgress(x + 1, "Exporting...")

            ' Set the data row to the current item of the data view
            objDataRow = objDataView.Item(x).Row

            ' Write node
            sContent = sContent & "    <Placemark>" & vbNewLine
            sContent = sContent & "      <name>" & System.Security.SecurityElement.Escape(FormatAirportName(New Airport("", "", objDataRow("cityName").ToString, objDataRow("airportName").ToString, Nothing, 0, 0, 0, False)) & " (" & objDataRow("icaoCode").ToString & ")") & "</name>" & vbNewLine
            sContent = sContent & "      <description>ICAO Code: " & objDataRow("icaoCode").ToString & vbNewLine & "<br/>IATA Code: " & objDataRow("iataCode").ToString & vbNewLine & "<br/>Longest Runway: " & objDataRow("longestRunway") & " m</description>" & vbNewLine

            ' Set the style
            If CInt(objDataRow("isInstalled")) > 0 Or CInt(objDataRow("isOldInstalled")) > 0 Then
                sContent = sContent & "      <styleUrl>#waypointInstalled</styleUrl>" & vbNewLine
            Else
                sContent = sContent & "      <styleUrl>#waypoint</styleUrl>" & vbNewLine
            End If

            ' Set the position 
            sContent = sContent & "      <Point>" & vbNewLine
            ' KML expects longitude first, then latitude, then altitude.
            sContent = sContent & "        <coordinates>" & objDataRow("longitude") & "," & objDataRow("latitude") & ",0</coordinates>" & vbNewLine
            sContent = sContent & "      </Point>" & vbNewLine

            ' Close node
            sContent = sContent & "    </Placemark>" & vbNewLine
        Next

        ' Free the objects
        objDataSet = Nothing
        objDataRow = Nothing

        ' Close XML tree
        sContent = sContent & "  </Folder>" & vbNewLine
        sContent = sContent & "</Document>" & vbNewLine
        sContent = sContent & "</kml>" & vbNewLine

        ' Save the file
        GenericProgress.UpdateProgress(x, "Saving KML file...")
        SaveTextToFile(sContent, sFileName)

        ' Close the progress form
        GenericProgress.CloseMe()
    End Sub

    ''' <summary>
    ''' Overwrites FullPath. The StreamWriter writes UTF-8, which matches the encoding declared in
    ''' the KML header. Failures are shown to the user and logged but not rethrown, so the caller
    ''' cannot tell that the save failed.
    ''' </summary>
    Public Sub SaveTextToFile(ByVal strData As String, ByVal FullPath As String)
        ' Purpose   : Saves a text file
        ' Access    : Public
        ' Inputs    : strData - Content to be written to the file
        '           : FullPath - Full path of the file
        ' Returns   : Nothing
        ' Notes     :

        Dim blAutoSave As Boolean = False

        Try
            Dim objWriter As New System.IO.StreamWriter(FullPath)
            objWriter.Write(strData)
            objWriter.Close()
        Catch ex As Exception
            ' Display the dialog
            DisplayUserDialog("Could not save the file." & vbNewLine & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Error saving file", True, "Could not save KML file, error: " & ex.Message, False)
        End Try
    End Sub

    Public Sub GenerateAirportExportFile(ByVal sFileName As String)
        ' Purpose   : Creates an export file containing the airport database
        ' Access    : Public
        ' Inputs    : sFileName - Filename of file
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim bytFileContents() As Byte
        Dim sDirectory, sFolder As String
        Dim arDirectories() As String
        Dim sFilePath, sEntryName As String
        Dim arPathSplit() As String
        Dim intCount As Integer = 1
        Dim objEntry As ZipEntry

        ' Create a file output stream
        Dim objOutputStream As ZipOutputStream = New ZipOutputStream(New FileStream(sFileName, FileMode.Create, FileAccess.Write))

        ' Set the compression level and the password
        objOutputStream.SetLevel(0)
        ' Files are stored without compression (level 0). The password is built from the username
        ' exactly as stored, not lowercased; the import readers for this format derive it the same
        ' way.
        objOutputStream.Password = SimpleCrypt("EXPORT_KEY_PLACEHOLDER" & ParseAlphaNumericOnString(Framework.strUserName, True))

        ' Initialize the progress window
        GenericProgress = New FormGenericProgress
        GenericProgress.SetTitle("Export Airport Database")
        ' The maximum counts the files of every subfolder, as the loop below walks them all.
        GenericProgress.SetProgressMaximum(Directory.GetFiles(strDataPath, "*", SearchOption.AllDirectories).Length + 1)
        GenericProgress.Show()

        ' Loop over directories
        For Each sDirectory In Directory.GetDirectories(strDataPath)
            ' Get the current folder
            arDirectories = sDirectory.Split("\"c, "/"c)
            sFolder = arDirectories(arDirectories.Length - 1)

            ' Loop over files in the folder
            For Each sFilePath In Directory.GetFiles(strDataPath & sFolder)
                ' Update progress window
                GenericProgress.UpdateProgress(intCount, "Exporting...")

                ' Get the file name
                arPathSplit = sFilePath.Split("\"c, "/"c)
                sEntryName = arPathSplit(arPathSplit.Length - 1)

                ' Write the file to the output stream
                bytFileContents = GetFileAsByte(sFilePath)
                ' The folder prefix lets the importer write each entry back into the matching
                ' subfolder of strDataPath.
                objEntry = New ZipEntry(sFolder & "\" & sEntryName)
                objEntry.IsCrypted = True
                objOutputStream.PutNextEntry(objEntry)
                objOutputStream.Write(bytFileContents, 0, bytFileContents.Length)
                objOutputStream.CloseEntry()

                ' Increment the count
                intCount = intCount + 1
            Next
        Next

        ' Write the app.data file
        GenericProgress.UpdateProgress(intCount, "Closing file...")
        bytFileContents = GetFileAsByte(strAppPath & "db\app.data")
        ' app.data is written last and at the archive root. The importers recognise this exact
        ' name and write it to db\app.data_REVISED, not over the live database.
        objEntry = New ZipEntry("app.data")
        objEntry.IsCrypted = True
        objOutputStream.PutNextEntry(objEntry)
        objOutputStream.Write(bytFileContents, 0, bytFileContents.Length)
        objOutputStream.CloseEntry()

        ' Close the export file handle
        objOutputStream.Close()
        objEntry = Nothing
        objOutputStream = Nothing

        ' Close the progress window
        GenericProgress.CloseMe()

    End Sub

    ''' <summary>
    ''' Exports the installed items of one type as flat entries, encrypted with a password built
    ''' from the lowercased username. ReadImportFileNDAC3 tries that form first.
    ''' </summary>
    Public Sub GenerateExportFileCharts4(ByVal sType As String, ByVal sTitle As String, ByVal sFileName As String)
        ' Purpose   : Generates an NDAC-3 file
        ' Access    : Public
        ' Inputs    : sType - Type of data items to export
        '           : sTitle - Title of the progress window
        '           : sFileName - Filename of file
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim bytFileContents() As Byte
        Dim sFilePath, sEntryName As String
        Dim arPathSplit() As String
        Dim intCount As Integer = 1
        Dim objChecksum As New ICSharpCode.SharpZipLib.Checksum.Crc32
        Dim strDataItemID As String
        Dim objTestStream As ZipFile
        Dim objEntry As ZipEntry

        ' Create a file output stream
        Dim objOutputStream As ZipOutputStream = New ZipOutputStream(New FileStream(sFileName, FileMode.Create, FileAccess.Write))

        ' Set the compression level and the password
        objOutputStream.SetLevel(0)
        ' Here the username is lowercased before the alphanumeric filter, unlike
        ' GenerateAirportExportFile.
        objOutputStream.Password = SimpleCrypt("EXPORT_KEY_PLACEHOLDER" & ParseAlphaNumericOnString(Framework.strUserName.ToLower, True))

        ' Initialize the progress window
        GenericProgress = New FormGenericProgress
        GenericProgress.SetTitle(sTitle)
        GenericProgress.SetProgressMaximum(Directory.GetFiles(strDataPath & sType).Length + 1)
        GenericProgress.Show()

        ' Loop over files in the folder
        For Each sFilePath In Directory.GetFiles(strDataPath & sType)
            ' Update progress window
            GenericProgress.UpdateProgress(intCount, "Exporting...")

            ' Get the file name
            arPathSplit = sFilePath.Split("\"c, "/"c)
            ' The item ID is the text before the first ".", e.g. "eham.apt" → "eham". A file name
            ' without "." makes Left receive −1 and throw, and this happens outside the Try.
            sEntryName = arPathSplit(arPathSplit.Length - 1)

            ' Get the data item identifier
            strDataItemID = Left(sEntryName, InStr(sEntryName, ".") - 1)

            ' Check if the file is an installed item
            If IsDataItemInstalled(sType, strDataItemID) = True Then
                ' A failure on one item is logged and the export continues with the next.
                Try
                    ' Get the data file as a byte array
                    bytFileContents = GetFileAsByte(sFilePath)

                    ' Initialize the entry
                    objEntry = New ZipEntry(sEntryName)

                    ' Set the entry properties
                    objEntry.IsCrypted = True
                    objChecksum.Reset()
                    objChecksum.Update(bytFileContents)

                    ' Write the file
                    objOutputStream.PutNextEntry(objEntry)
                    objOutputStream.Write(bytFileContents, 0, bytFileContents.Length)
                    objOutputStream.CloseEntry()

                    ' Write progress into the log
                    SetErrorLog("Completed exporting file " & intCount & "/" & (Directory.GetFiles(strDataPath & sType).Length - 1) & ": " & strDataItemID.ToUpper & " (" & sFilePath & ")")

                Catch ex As Exception
                    SetErrorLog("Exception error when exporting file (" & sFilePath & "), error: " & ex.Message)
                End Try
            End If

            ' Increment the count
            intCount = intCount + 1
        Next

        ' Update the progress window
        GenericProgress.UpdateProgress(intCount, "Closing file...")

        ' Close the export file handle
        objOutputStream.Finish()
        ' Finish writes the central directory before the file is closed. The check below depends
        ' on it.
        objOutputStream.Close()

        ' Free the objects
        bytFileContents = Nothing
        objEntry = Nothing
        objOutputStream = Nothing

        ' Close the progress window
        GenericProgress.CloseMe()

        ' Check that the file was properly created
        Try
            ' Reopening as ZipFile only proves that the central directory can be read; entry
            ' contents and passwords are not checked. On failure the exported file is left in
            ' place.
            objTestStream = New ZipFile(New FileStream(sFileName, FileMode.Open, FileAccess.Read))

        Catch ex As Exception
            DisplayUserDialog("The exported file did not pass an integrity test. Please retry exporting the file. If the error persists, contact Lorravo support." & vbNewLine & vbNewLine & _
                              "Error: " & ex.Message & vbNewLine & vbNewLine & _
                              "Type: " & sType & vbNewLine & vbNewLine & _
                              "File: " & sFileName, MsgBoxStyle.Exclamation, "Database export error", True, "Error reading exported file, error: " & ex.Message & ", type: " & sType & ", file: " & sFileName, False)
            Exit Sub

        End Try

        ' Close the test stream
        objTestStream.Close()
        objTestStream = Nothing

    End Sub

    ''' <summary>
    ''' strLegacyAppPath must end with a separator. Airport files are copied over existing ones with
    ''' the same name. The old app.data goes to db\app.data_REVISED, so the live database is not
    ''' replaced here.
    ''' </summary>
    Public Sub ImportAirportsFromLegacyNDAC2(ByVal strLegacyAppPath As String)
        ' Purpose   : Imports airport files from an old NDAC-2 installation into the new database structure
        ' Access    : Public
        ' Inputs    : strLegacyAppPath - Path to the legacy NDAC-2 installation folder
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim strFilePath, strLegacyDataPath As String
        Dim strFileName() As String
        Dim strFileShortName As String
        Dim intCount As Integer

        ' Set legacy data path
        strLegacyDataPath = strLegacyAppPath & "data\apt\"

        ' Initialize the progress window
        GenericProgress = New FormGenericProgress
        GenericProgress.SetTitle("Import Airport Database")
        GenericProgress.SetProgressMaximum(Directory.GetFiles(strLegacyDataPath).Length + 1)
        GenericProgress.Show()
        intCount = 1

        ' Loop over files in the folder
        For Each strFilePath In Directory.GetFiles(strLegacyDataPath)
            ' Update progress window
            GenericProgress.UpdateProgress(intCount, "Importing...")

            ' Get the file name
            strFileName = strFilePath.Split("\"c)
            strFileShortName = strFileName(strFileName.Length - 1)

            ' Write the file to the installation folder
            Try
                File.Copy(strFilePath, strDataPath & "apt\" & strFileShortName, True)
            Catch ex As Exception
                SetErrorLog("Could not copy file " & strFilePath & " to " & strDataPath & "apt\" & strFileShortName & ", error: " & ex.Message)
            End Try

            ' Increment the count
            intCount = intCount + 1
        Next

        ' Write the app.data file
        GenericProgress.UpdateProgress(intCount, "Closing file...")
        Try
            File.Copy(strLegacyAppPath & "db\app.data", strAppPath & "db\app.data_REVISED", True)
        Catch ex As Exception
            SetErrorLog("Could not copy file " & strLegacyAppPath & "db\app.data to " & strAppPath & "db\app.data_REVISED, error: " & ex.Message)
        End Try

        ' Close the progress window
        GenericProgress.CloseMe()
    End Sub

    ''' <summary>
    ''' Reads the whole file into an array of exactly its length, e.g. a 10-byte file gives ReDim
    ''' (9), which is 10 elements. An empty file gives ReDim (−1), an empty array. CInt limits files
    ''' to Integer range.
    ''' </summary>
    Public Function GetFileAsByte(ByVal sInputFilename As String) As Byte()
        ' Purpose   : Retrieves a file in byte form
        ' Access    : Public
        ' Inputs    : sInputFilename - File which should be retrieved
        ' Returns   : Byte array containing file
        ' Notes     :

        ' Variable declaration
        Dim bytContents() As Byte
        Dim objFileStream As FileStream

        ' Initialize the file stream
        objFileStream = New FileStream(sInputFilename, _
                                       FileMode.Open, FileAccess.Read)

        ' Initialize block reading into memory
        ReDim bytContents(CInt(objFileStream.Length - 1))

        ' Read block of bytes from stream into the byte array
        objFileStream.Read(bytContents, 0, CInt(bytContents.Length))

        ' Close the file stream
        objFileStream.Close()
        objFileStream = Nothing

        ' Return the byte array
        Return bytContents
    End Function

    ''' <summary>
    ''' Runs only when no database exists at strAppPath. Legacy locations are checked in order C, B,
    ''' A. C is moved into strAppPath; B and A are adopted as the new strAppPath. In every case
    ''' strDataPath is recomputed and the registry path updated.
    ''' </summary>
    Public Sub CheckLegacyDatabase()
        ' Purpose   : Check if an old version of the database exists at an unknown location
        '           : Move it to the correct folder, and update the registry path
        '           : Also delete the old, empty folder
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        Try
            ' Verify that the registry structure is not broken
            ValidatePath(Microsoft.Win32.Registry.CurrentUser, "Software\\Lorravo\\Charts\\")

            If Not System.IO.File.Exists(strAppPath & "db\app.data") Then

                ' Check if there is an older existing installation
                If File.Exists(strAppPathLegacyC & "db\app.data") Then

                    ' Try to move the files out of the data directory since the old architecture stored everything there
                    Try
                        ' The move overwrites files already at strAppPath. A failure is only
                        ' logged, and the path and registry updates below still run.
                        FileIO.FileSystem.MoveDirectory(strAppPathLegacyC, strAppPath, True)
                    Catch ex As Exception
                        SetErrorLog("Error while moving legacy data folder: " & ex.Message)
                    End Try

                    ' Now everything will work as expected
                    strDataPath = strAppPath & "data\"

                    ' Update the registry to reflect the older installation
                    SetValue(Microsoft.Win32.Registry.CurrentUser, "AppPath", strAppPath, Microsoft.Win32.RegistryValueKind.String, "Software\\Lorravo\\Charts\\")

                ElseIf File.Exists(strAppPathLegacyB & "db\app.data") Then
                    ' Upgrade for version 3.5.13 and later
                    strAppPath = strAppPathLegacyB
                    ' strDataPath is derived from strAppPath, so it has to be reassigned every
                    ' time strAppPath changes.
                    strDataPath = strAppPath & "data\"

                    ' Update the registry to reflect the older installation
                    SetValue(Microsoft.Win32.Registry.CurrentUser, "AppPath", strAppPath, Microsoft.Win32.RegistryValueKind.String, "Software\\Lorravo\\Charts\\")

                ElseIf File.Exists(strAppPathLegacyA & "db\app.data") Then
                    ' Upgrade for version 3.5.12 and earlier
                    strAppPath = strAppPathLegacyA
                    strDataPath = strAppPath & "data\"

                    ' Update the registry to reflect the older installation
                    SetValue(Microsoft.Win32.Registry.CurrentUser, "AppPath", strAppPath, Microsoft.Win32.RegistryValueKind.String, "Software\\Lorravo\\Charts\\")
                End If
            End If

        Catch ex As Exception
            DisplayUserDialog("Could not process legacy database path: " & ex.Message, MsgBoxStyle.Exclamation, "Process Legacy Database", True, Nothing, False)

        End Try

        ' Runs even when the Try above failed. The whole legacy C folder, with all its contents,
        ' is deleted once it no longer holds db\app.data.
        If FolderExists(strAppPathLegacyC) = True And File.Exists(strAppPathLegacyC & "db\app.data") = False Then
            'remove old folder if it exists
            Try
                FileIO.FileSystem.DeleteDirectory(strAppPathLegacyC, FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception
                SetErrorLog("Error while deleting legacy data folder: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Installs the bundled default database only when no app.data exists, so an existing database
    ''' is never overwritten. Move consumes the default file, and the flag tells the caller that the
    ''' install just happened.
    ''' </summary>
    Public Sub CheckDefaultDatabase()
        ' Purpose   : Check if the default database exists, move it into place
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        Try
            If File.Exists(strAppPath & "db\app.data_DEFAULT") And Not File.Exists(strAppPath & "db\app.data") Then
                ' Install the default database
                File.Move(strAppPath & "db\app.data_DEFAULT", strAppPath & "db\app.data")

                ' Set the restore flag
                Framework.blHaveJustRestoredDefaultDatabase = True
            End If
        Catch ex As Exception
            DisplayUserDialog("Could not copy default database, error: " & ex.Message, MsgBoxStyle.Exclamation, "Copy Default Database", True, Nothing, False)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the archive twice. The first pass counts entries for the progress bar, because
    ''' ZipInputStream cannot report a count up front, and reads each one through to check it. The
    ''' second pass extracts.
    ''' </summary>
    Public Sub ReadAirportImportFile(ByVal sFileName As String)
        ' Purpose   : Reads the airport zip file
        ' Access    : Public
        ' Inputs    : sFileName - Filename of file
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim objOutputStream As FileStream
        Dim objZipEntry As ZipEntry
        Dim objZipInputStream As ZipInputStream
        Dim intBytesRead As Integer
        Dim strSecurityPasswordString As String
        Dim intFileCount As Integer

        ' Set to default
        strSecurityPasswordString = SimpleCrypt("EXPORT_KEY_PLACEHOLDER" & ParseAlphaNumericOnString(Framework.strUserName, True))

        ' Loop throught the zip file and count the number of entries (for progress bar purposes)
        intFileCount = 0
        Try
            objZipInputStream = New ZipInputStream(New FileStream(sFileName, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The airport database file could not be opened." & vbNewLine & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Open airport database", True, "Error reading airport database, error: " & ex.Message, False)
            Exit Sub
        End Try

        ' Check if the password is correct
        If Not objZipInputStream Is Nothing Then
            ' Set the password
            objZipInputStream.Password = strSecurityPasswordString

            ' Count the zip entries. Reading each one through checks its password and CRC, so an
            ' archive that cannot be read stops here, before the existing airport files are deleted.
            Dim bytTestContents(4096) As Byte
            Try
                While Not objZipInputStream.GetNextEntry Is Nothing
                    Do While objZipInputStream.Read(bytTestContents, 0, 4096) > 0
                    Loop
                    intFileCount = intFileCount + 1
                End While
            Catch ex As Exception
                objZipInputStream.Close()
                DisplayUserDialog("The airport database file could not be read. It may be damaged or connected to a different account.", MsgBoxStyle.Exclamation, "Open airport database", True, "Error reading airport database, error: " & ex.Message, False)
                Exit Sub
            End Try

            objZipInputStream.Close()

            ' Initialize the progress window
            GenericProgress = New FormGenericProgress
            GenericProgress.SetTitle("Import Airport Database")
            GenericProgress.SetProgressMaximum(intFileCount + 1)
            GenericProgress.Show()
            ' From here on the existing airport files are deleted. Every entry was read once above;
            ' one that still fails to write is only logged.
            GenericProgress.UpdateProgress(0, "Initializing...")

            ' Clean the existing airport files
            DeleteAirportDataFiles()

            ' Restart the UnZipper
            objZipInputStream = New ZipInputStream(New FileStream(sFileName, FileMode.Open, FileAccess.Read))

            ' Set the password
            objZipInputStream.Password = strSecurityPasswordString

            ' Reset line count
            intFileCount = 0

            ' Try to read the first zip entry
            objZipEntry = objZipInputStream.GetNextEntry

            ' Start reading
            While Not objZipEntry Is Nothing
                GenericProgress.UpdateProgress(intFileCount, "Importing...")

                ' Check if the zip entry is a directory
                If objZipEntry.IsDirectory = True Then
                    ' If so, skip reading it, it may cause an error

                Else
                    Dim bytFileContents(4096) As Byte

                    ' Since everything checks out, start reading the data
                    Try
                        ' Start the reading
                        intBytesRead = objZipInputStream.Read(bytFileContents, 0, 4096)

                        ' Initialize the stream
                        If objZipEntry.Name = "app.data" Then
                            ' The database is staged as app.data_REVISED and the live app.data is
                            ' left untouched.
                            objOutputStream = New FileStream(strAppPath & "db\app.data_REVISED", FileMode.Create, FileAccess.Write)
                        Else
                            ' Entry names carry a folder prefix, e.g. "apt\eham.apt". They must
                            ' resolve inside strDataPath before anything is written.
                            If Not IsPathInsideFolder(strDataPath, strDataPath & objZipEntry.Name) Then
                                Throw New IOException("Entry name points outside the data folder: " & objZipEntry.Name)
                            End If
                            objOutputStream = New FileStream(strDataPath & objZipEntry.Name, FileMode.OpenOrCreate, FileAccess.Write)
                        End If

                        ' Write the decrypted stream to the output stream
                        Do While intBytesRead > 0
                            objOutputStream.Write(bytFileContents, 0, intBytesRead)
                            intBytesRead = objZipInputStream.Read(bytFileContents, 0, 4096)

                        Loop

                        ' close the stream
                        objOutputStream.Close()

                    Catch ex As Exception
                        SetErrorLog("Could not write to file when importing airport database, error: " & ex.Message)

                    End Try

                End If

                ' Try to read the next entry
                Try
                    objZipEntry = objZipInputStream.GetNextEntry

                Catch ex As Exception
                    objZipEntry = Nothing

                End Try

                ' The counter follows every entry, directories included, to match the count from
                ' the first pass.
                intFileCount = intFileCount + 1

            End While

            objZipInputStream.Close()

        End If

        ' Close the progress window
        GenericProgress.CloseMe()

    End Sub

    ''' <summary>
    ''' Same result as ReadAirportImportFile, but ZipFile gives the entry count directly and opens
    ''' each entry by index. A corrupt entry is logged and skipped.
    ''' </summary>
    Public Sub ReadAirportImportFile2(ByVal sFileName As String, Optional ByVal blCheckCRC As Boolean = False)
        ' Purpose   : Reads the airport zip file
        ' Access    : Public
        ' Inputs    : sFileName - Filename of file
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim bytFileContents(4096) As Byte
        Dim objOutputStream As FileStream
        Dim objInputStream As Stream
        Dim objZipEntry As ZipEntry
        Dim objZipFile As ZipFile
        Dim intBytesRead As Integer
        Dim strSecurityPasswordString, strBackupFilePath As String
        Dim intFileCount, x As Integer

        ' Set default password
        strSecurityPasswordString = SimpleCrypt("EXPORT_KEY_PLACEHOLDER" & ParseAlphaNumericOnString(Framework.strUserName, True))

        ' Get the backup file path
        strBackupFilePath = sFileName

        ' Initialize the zip file
        Try
            objZipFile = New ZipFile(New FileStream(strBackupFilePath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The airport database file could not be opened." & vbNewLine & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Open airport database", True, "Error reading airport database, error: " & ex.Message, False)
            Exit Sub
        End Try

        ' Check if the zip file is valid
        If Not objZipFile Is Nothing Then
            ' Set the password
            objZipFile.Password = strSecurityPasswordString

            ' get file count
            intFileCount = CInt(objZipFile.Count)

            ' Initialize the progress window
            GenericProgress = New FormGenericProgress
            GenericProgress.SetTitle("Import Airport Database")
            GenericProgress.SetProgressMaximum(intFileCount + 1)
            GenericProgress.Show()
            GenericProgress.UpdateProgress(0, "Initializing...")

            ' Test every entry before the existing airport files are removed
            If objZipFile.TestArchive(True) = False Then
                objZipFile.Close()
                GenericProgress.CloseMe()
                DisplayUserDialog("The airport database file could not be read. It may be damaged or connected to a different account.", MsgBoxStyle.Exclamation, "Open airport database", True, Nothing, False)
                Exit Sub
            End If

            ' Clean the existing airport files
            DeleteAirportDataFiles()

            ' Loop through the zip file entries
            For x = 0 To intFileCount - 1
                Try
                    ' Get the current entry
                    objZipEntry = objZipFile.EntryByIndex(x)

                    ' Set progress
                    GenericProgress.UpdateProgress(x, "Importing...")

                    ' Check if the zip entry is a directory
                    If objZipEntry.IsDirectory = True Then
                        ' If so, skip reading the entry, it may cause an error

                    Else
                        ReDim bytFileContents(4096)

                        ' Open the zip file input stream
                        objInputStream = objZipFile.GetInputStream(objZipEntry)

                        ' Start the reading
                        intBytesRead = objInputStream.Read(bytFileContents, 0, 4096)

                        ' Initialize the stream
                        If objZipEntry.Name = "app.data" Then
                            objOutputStream = New FileStream(strAppPath & "db\app.data_REVISED", FileMode.Create, FileAccess.Write)
                        Else
                            If Not IsPathInsideFolder(strDataPath, strDataPath & objZipEntry.Name) Then
                                Throw New IOException("Entry name points outside the data folder: " & objZipEntry.Name)
                            End If
                            objOutputStream = New FileStream(strDataPath & objZipEntry.Name, FileMode.OpenOrCreate, FileAccess.Write)
                        End If

                        ' Write the decrypted stream to the output stream
                        Do While intBytesRead > 0
                            objOutputStream.Write(bytFileContents, 0, intBytesRead)
                            intBytesRead = objInputStream.Read(bytFileContents, 0, 4096)

                        Loop

                        ' close the stream
                        objOutputStream.Close()

                    End If

                Catch ex As Exception
                    SetErrorLog("File at index " & x & " is corrupt, error: " & ex.Message)

                End Try

            Next

            objZipFile.Close()

        End If

        ' Close the progress window
        GenericProgress.CloseMe()

    End Sub

    ''' <summary>
    ''' Imports one item type from a flat export file. The first try uses the lowercased username.
    ''' If any entry reports "Invalid password", it calls itself once with nTry 2 using the username
    ''' as stored; nTry 2 never retries again.
    ''' </summary>
    Public Sub ReadImportFileNDAC3(ByVal sFileName As String, ByVal sType As String, ByVal sTitle As String, Optional ByVal nTry As Integer = 1)
        ' Purpose   : Reads an NDAC-3 import file
        ' Access    : Public
        ' Inputs    : sFileName - Filename of file
        '           : sType - Type of data items to import
        '           : sTitle - Title of the progress window
        '           : nTry - Number of the import attempt
        ' Returns   : Nothing
        ' Notes     :

        ' Variable declaration
        Dim bytFileContents(4096) As Byte
        Dim objOutputStream As FileStream
        Dim objInputStream As Stream
        Dim objZipEntry As ZipEntry
        Dim objZipFile As ZipFile
        Dim intBytesRead As Integer
        Dim strSecurityPasswordString, strBackupFilePath, strLastID, strUserName As String
        Dim intFileCount, x As Integer
        Dim blInvalidPassword As Boolean
        Dim objDownload As Download

        ' Set default password for first try
        If nTry = 1 Then
            strUserName = Framework.strUserName.ToLower
        Else
            ' Set default password for second try (for random cases when a user will have an old backup file with original, non-modified username)
            strUserName = Framework.strUserName
        End If
        ' The password is built the same way as in GenerateExportFileCharts4, so the two must
        ' change together.
        strSecurityPasswordString = SimpleCrypt("EXPORT_KEY_PLACEHOLDER" & ParseAlphaNumericOnString(strUserName, True))

        ' Set states
        blInvalidPassword = False
        strLastID = ""

        ' Get the backup file path
        strBackupFilePath = sFileName

        ' Initialize the zip file
        Try
            objZipFile = New ZipFile(New FileStream(strBackupFilePath, FileMode.Open, FileAccess.Read))
        Catch ex As Exception
            DisplayUserDialog("The import file could not be opened." & vbNewLine & vbNewLine & "Error: " & ex.Message, MsgBoxStyle.Exclamation, "Open import file", True, "Error reading import file, error: " & ex.Message, False)
            Exit Sub
        End Try

        ' Check if the zip file is valid
        If Not objZipFile Is Nothing Then
            ' Set the password
            objZipFile.Password = strSecurityPasswordString

            ' get file count
            intFileCount = CInt(objZipFile.Count)

            ' Initialize the progress window
            GenericProgress = New FormGenericProgress
            GenericProgress.SetTitle(sTitle)
            GenericProgress.SetProgressMaximum(intFileCount + 1)
            GenericProgress.Show()
            GenericProgress.UpdateProgress(0, "Initializing...")

            ' Loop through the zip file entries
            For x = 0 To intFileCount - 1
                Try
                    ' Get the current entry
                    objZipEntry = objZipFile.EntryByIndex(x)

                    ' Set progress
                    GenericProgress.UpdateProgress(x, "Importing...")

                    ' Check if the zip entry is a directory
                    If objZipEntry.IsDirectory = True Then
                        ' If so, skip reading the entry, it may cause an error

                    Else
                        ' Check if the file should be read
                        If objZipEntry.Name.EndsWith(sType.ToLower) Then
                            ' The filter is a case-sensitive suffix match on the lowercased type,
                            ' e.g. sType "APT" accepts "eham.apt" but not "EHAM.APT".
                            ReDim bytFileContents(4096)

                            ' Open the zip file input stream
                            Try
                                objInputStream = objZipFile.GetInputStream(objZipEntry)

                                ' Start the reading
                                intBytesRead = objInputStream.Read(bytFileContents, 0, 4096)

                                ' Write the decrypted stream to the output stream
                                If Not IsPathInsideFolder(strDataPath & sType.ToLower, strDataPath & sType.ToLower & "\" & objZipEntry.Name) Then
                                    Throw New IOException("Entry name points outside the data folder: " & objZipEntry.Name)
                                End If
                                ' FileMode.Create truncates, so files written by a failed first
                                ' try are fully replaced on the second.
                                objOutputStream = New FileStream(strDataPath & sType.ToLower & "\" & objZipEntry.Name, FileMode.Create, FileAccess.Write)
                                Do While intBytesRead > 0
                                    objOutputStream.Write(bytFileContents, 0, intBytesRead)
                                    intBytesRead = objInputStream.Read(bytFileContents, 0, 4096)

                                Loop

                                ' close the stream
                                objOutputStream.Close()

                                ' Install the data item
                                strLastID = Left(objZipEntry.Name, InStr(objZipEntry.Name, ".") - 1)

                                ' Create the download object
                                objDownload = New Download
                                ' The ID is the entry name up to the first ".", uppercased, e.g.
                                ' "eham.apt" → "EHAM".
                                objDownload.ExternalID = strLastID.ToUpper
                                objDownload.Name = strLastID.ToUpper
                                objDownload.Type = sType

                                ' Install the data item directly
                                If InstallDownloadItem(objDownload, strDataPath & sType.ToLower & "\" & objZipEntry.Name, False) = True Then
                                    SetErrorLog("Completed importing " & x + 1 & "/" & intFileCount & ": " & objDownload.Name & " (" & strDataPath & sType.ToLower & "\" & objZipEntry.Name & "), userName = " & strUserName)
                                Else
                                    SetErrorLog("Failed importing " & objDownload.Name & " (" & strDataPath & sType.ToLower & "\" & objZipEntry.Name & ")")
                                End If

                            Catch ex As Exception
                                SetErrorLog("Exception error when importing file (" & strDataPath & sType.ToLower & "\" & objZipEntry.Name & "), error: " & ex.Message & ", userName = " & strUserName)
                                ' The retry depends on this exact exception message text.
                                If ex.Message = "Invalid password" Then
                                    blInvalidPassword = True
                                End If

                            End Try

                        Else
                            ' Skip file
                            SetErrorLog("Could not import item " & objZipEntry.Name & " since it is of incorrect type.")

                        End If

                    End If

                Catch ex As Exception
                    SetErrorLog("File at index " & x & " is corrupt, error: " & ex.Message)

                End Try

            Next

            objZipFile.Close()

        End If

        ' Check if the import attempt failed and a second try is needed
        If blInvalidPassword = True And nTry = 1 Then
            ' The current progress window is closed because the retry call opens a new one.
            GenericProgress.CloseMe()
            ReadImportFileNDAC3(sFileName, sType, sTitle, 2)
        Else
            ' Inform the user about an invalid password
            If blInvalidPassword = True Then
                DisplayUserDialog("This backup file cannot be imported since it is connected to a different account." & vbNewLine & vbNewLine & "Import and export operations must be made from the same Lorravo account.", MsgBoxStyle.Exclamation, "Unauthorized Import", True, Nothing, False)
            End If

            ' Refresh the tree
            If sType = "APT" Then
                ' The tree refresh matches only the exact uppercase types "APT", "ENC" and "VID".
                PrintAirportListByCountry(0)
                Framework.TreeViewCountries.Refresh()
            End If

            If sType = "ENC" Then
                PrintEnrouteChartList(False)
                Framework.TreeViewEnrouteCharts.Refresh()
            End If

            If sType = "VID" Then
                PrintVideoList("videoCategory")
                Framework.TreeViewVideos.Refresh()
            End If

            ' Close the progress bar
            GenericProgress.CloseMe()

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when strPath, once fully resolved, lies under strFolder. Both paths go
    ''' through Path.GetFullPath, so ".." segments are collapsed before the check. With strFolder
    ''' "C:\d\" an entry named "..\x.apt" resolves to "C:\x.apt" and is rejected. An empty or
    ''' Nothing folder is taken as the current directory.
    ''' </summary>
    Private Function IsPathInsideFolder(ByVal strFolder As String, ByVal strPath As String) As Boolean
        ' Resolves both paths and checks that strPath lies within strFolder
        Dim strBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(strFolder), ".", strFolder))
        ' The trailing separator makes the check stop at a folder boundary. Without it, base
        ' "C:\d\apt" would also accept the sibling "C:\d\apt2\x.apt", because that string starts
        ' with "C:\d\apt".
        If Not strBase.EndsWith(Path.DirectorySeparatorChar.ToString) Then strBase = strBase & Path.DirectorySeparatorChar
        ' The comparison ignores case because Windows paths are case-insensitive, so "C:\D\" and
        ' "c:\d\" count as the same folder.
        Return Path.GetFullPath(strPath).StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Deletes every file in the apt folder, whatever its extension. The folder must exist, or
    ''' GetFiles throws outside the Try.
    ''' </summary>
    Public Sub DeleteAirportDataFiles()
        ' Purpose   : Erases the airport data folder
        ' Access    : Public
        ' Inputs    : None
        ' Returns   : Nothing
        ' Notes     :

        For Each sFilePath As String In Directory.GetFiles(strDataPath & "apt")
            Try
                File.Delete(sFilePath)
            Catch ex As Exception
                SetErrorLog("Could not delete airport data file " & sFilePath & ", error: " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The path uses the lowercased ICAO code, the same form ReadAirportChart opens.
    ''' </summary>
    Public Sub DeleteAirport(ByVal objAirport As Airport)
        ' Purpose   : Erases an airport's data file
        ' Access    : Public
        ' Inputs    : objAirport - Object to be erased
        ' Returns   : Nothing
        ' Notes     :

        ' Create the file path
        Dim sFilePath As String = strDataPath & "apt\" & objAirport.ICAOCode.ToLower & ".apt"

        Try
            File.Delete(sFilePath)
        Catch ex As Exception
            SetErrorLog("Could not delete airport data file " & sFilePath & ", error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The lowercased code here resolves to the same file that ReadEnrouteChart opens with the code
    ''' unchanged only because Windows file names are case-insensitive.
    ''' </summary>
    Public Sub DeleteEnrouteChart(ByVal objEnrouteChart As EnrouteChart)
        ' Purpose   : Erases an enroute chart data file
        ' Access    : Public
        ' Inputs    : objEnrouteChart - EnrouteChart object to be deleted
        ' Returns   : Nothing
        ' Notes     :

        ' Create the file path
        Dim sFilePath As String = strDataPath & "enc\" & objEnrouteChart.ChartCode.ToLower & ".enc"

        Try
            File.Delete(sFilePath)
        Catch ex As Exception
            SetErrorLog("Could not delete enroute chart data file " & sFilePath & ", error: " & ex.Message)
        End Try
    End Sub

    Public Sub DeleteVideo(ByVal objVideo As Video)
        ' Purpose   : Erases a video's data file
        ' Access    : Public
        ' Inputs    : objVideo - Object to be erased
        ' Returns   : Nothing
        ' Notes     :

        ' Create the file path
        Dim sFilePath As String = strDataPath & "vid\" & objVideo.Code.ToLower & ".vid"

        Try
            File.Delete(sFilePath)
        Catch ex As Exception
            SetErrorLog("Could not delete video data file " & sFilePath & ", error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The result is 32 uppercase hex characters, two per byte, e.g. byte 10 → "0A". FileShare.Read
    ''' lets other readers keep the file open during hashing.
    ''' </summary>
    Public Function GenerateFileHash(ByVal strPath As String) As String
        ' Purpose   : Generates the MD5 hash of a file
        ' Access    : Public
        ' Inputs    : strPath - Fullpath to file
        ' Returns   : String containing the checksum
        ' Notes     :

        ' Create a MD5 service provider
        Dim objMD5HashProvider As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim bytHashContents() As Byte
        Dim strChecksumByte As Byte
        Dim objStringBuilder As System.Text.StringBuilder

        ' Read the file
        Dim objStreamReader As New System.IO.FileStream(strPath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 8192)

        ' Compute the hash
        objMD5HashProvider.ComputeHash(objStreamReader)

        ' Close the stream
        objStreamReader.Close()

        ' Read the checksum value
        bytHashContents = objMD5HashProvider.Hash()

        ' Build the checksum string, byte by byte
        objStringBuilder = New System.Text.StringBuilder
        For Each strChecksumByte In bytHashContents
            objStringBuilder.Append(String.Format("{0:X2}", strChecksumByte))
        Next

        ' Return the complete string
        Return objStringBuilder.ToString()
    End Function

End Module
