' Stand-in for the Jet 4.0 OLE DB provider behind System.Data.OleDb. Jet is a Windows DLL and
' Mono's System.Data.OleDb is not implemented, so these classes take the place of the framework's
' within Charts.exe, with only the members the program calls. The work is handed to SQLite through
' Mono.Data.Sqlite, and the Jet SQL the program sends is translated where SQLite differs. A
' database file that holds no tables yet is filled from the schema shipped with the program
' (db/schema.sql, embedded). The Jet database password in the connection string is ignored.
Option Strict On
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' A connection to the file named by Data Source in the Jet connection string.
    ''' </summary>
    Friend Class OleDbConnection

        Private Shared ReadOnly objSchemaLock As New Object
        Private Shared blFunctionsRegistered As Boolean = False

        Friend objSqlite As SqliteConnection

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal strConnectionString As String)
            ConnectionString = strConnectionString
        End Sub

        ''' <summary>
        ''' Opens the database file, creating it from the shipped schema when it holds no tables.
        ''' </summary>
        Public Sub Open()
            Dim objJetBuilder As New DbConnectionStringBuilder
            objJetBuilder.ConnectionString = ConnectionString
            Dim strPath As String = CStr(objJetBuilder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(strPath)))

            Dim objBuilder As New SqliteConnectionStringBuilder
            objBuilder.DataSource = strPath
            objBuilder.Version = 3
            objBuilder.BinaryGUID = False
            objBuilder.DefaultTimeout = 30

            SyncLock objSchemaLock
                ' Functions are bound to each connection when it opens, so they are registered first.
                If Not blFunctionsRegistered Then
                    SqliteFunction.RegisterFunction(GetType(JetLike))
                    SqliteFunction.RegisterFunction(GetType(JetMid))
                    SqliteFunction.RegisterFunction(GetType(JetCInt))
                    blFunctionsRegistered = True
                End If

                objSqlite = New SqliteConnection(objBuilder.ConnectionString)
                objSqlite.Open()

                Using objCount As New SqliteCommand("SELECT COUNT(*) FROM sqlite_master WHERE type = 'table'", objSqlite)
                    If CLng(objCount.ExecuteScalar()) = 0 Then CreateSchema()
                End Using
            End SyncLock
        End Sub

        ''' <summary>
        ''' Runs the embedded schema script in one transaction.
        ''' </summary>
        Private Sub CreateSchema()
            Dim strScript As String
            Using objStream As Stream = GetType(OleDbConnection).Assembly.GetManifestResourceStream("Charts.db.schema.sql")
                Using objReader As New StreamReader(objStream)
                    strScript = objReader.ReadToEnd()
                End Using
            End Using

            Using objTransaction As SqliteTransaction = objSqlite.BeginTransaction()
                Using objCommand As New SqliteCommand(strScript, objSqlite, objTransaction)
                    objCommand.ExecuteNonQuery()
                End Using
                objTransaction.Commit()
            End Using
        End Sub

        Public Sub Close()
            If objSqlite IsNot Nothing Then
                objSqlite.Close()
                objSqlite = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Only the Columns rowset is served: one row (TABLE_NAME, COLUMN_NAME) per column of the
        ''' table named in restrictions(2), narrowed to restrictions(3) when that is given.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal gSchema As Guid, ByVal arRestrictions As Object()) As DataTable
            If gSchema <> OleDbSchemaGuid.Columns Then Throw New NotSupportedException("Only OleDbSchemaGuid.Columns is available.")

            Dim dtTable As New DataTable("Columns")
            dtTable.Columns.Add("TABLE_NAME", GetType(String))
            dtTable.Columns.Add("COLUMN_NAME", GetType(String))

            Using objCommand As New SqliteCommand("SELECT name FROM pragma_table_info(@table)", objSqlite)
                objCommand.Parameters.AddWithValue("@table", arRestrictions(2))
                Using objReader As SqliteDataReader = objCommand.ExecuteReader()
                    While objReader.Read()
                        Dim strColumn As String = objReader.GetString(0)
                        If arRestrictions.Length < 4 OrElse arRestrictions(3) Is Nothing OrElse String.Equals(strColumn, CStr(arRestrictions(3)), StringComparison.OrdinalIgnoreCase) Then
                            dtTable.Rows.Add(arRestrictions(2), strColumn)
                        End If
                    End While
                End Using
            End Using

            Return dtTable
        End Function

    End Class

    ''' <summary>
    ''' A Jet SQL command. Parameters are positional, as in OLE DB; their names are not used.
    ''' </summary>
    Friend Class OleDbCommand

        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using objCommand As SqliteCommand = CreateSqliteCommand()
                Return JetFunction.Checked(Function() objCommand.ExecuteNonQuery())
            End Using
        End Function

        ''' <summary>
        ''' The rows are read at once and the SQLite statement is finished, so the program's nested
        ''' commands (a write while a reader is still open) do not meet a locked database.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using objCommand As SqliteCommand = CreateSqliteCommand()
                Return JetFunction.Checked(
                    Function()
                        Using objReader As SqliteDataReader = objCommand.ExecuteReader()
                            Return New OleDbDataReader(objReader)
                        End Using
                    End Function)
            End Using
        End Function

        Private Function CreateSqliteCommand() As SqliteCommand
            Dim objCommand As New SqliteCommand(JetSql.Translate(CommandText), Connection.objSqlite)
            For intIndex As Integer = 0 To Parameters.Count - 1
                Dim objValue As Object = Parameters(intIndex).Value
                ' Jet GUID columns are kept as text.
                If TypeOf objValue Is Guid Then objValue = DirectCast(objValue, Guid).ToString("D")
                objCommand.Parameters.AddWithValue("@p" & (intIndex + 1), If(objValue, DBNull.Value))
            Next
            Return objCommand
        End Function

    End Class

    Friend Class OleDbParameter
        Public Property Value As Object
    End Class

    Friend Class OleDbParameterCollection

        Private ReadOnly lstParameters As New List(Of OleDbParameter)

        Public ReadOnly Property Count As Integer
            Get
                Return lstParameters.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As OleDbParameter
            Get
                Return lstParameters(intIndex)
            End Get
        End Property

        Public Function AddWithValue(ByVal strName As String, ByVal objValue As Object) As OleDbParameter
            Dim objParameter As New OleDbParameter With {.Value = objValue}
            lstParameters.Add(objParameter)
            Return objParameter
        End Function

        ''' <summary>
        ''' The value set afterwards decides how the parameter is bound (a Guid as its text).
        ''' </summary>
        Public Function Add(ByVal strName As String, ByVal intType As OleDbType) As OleDbParameter
            Dim objParameter As New OleDbParameter
            lstParameters.Add(objParameter)
            Return objParameter
        End Function

    End Class

    ''' <summary>
    ''' The rows of a query, held in memory. Columns are found by name without regard to case.
    ''' </summary>
    Friend Class OleDbDataReader

        Private ReadOnly arNames As String()
        Private ReadOnly lstRows As New List(Of Object())
        Private intRow As Integer = -1

        Friend Sub New(ByVal objReader As SqliteDataReader)
            ReDim arNames(objReader.FieldCount - 1)
            For intColumn As Integer = 0 To arNames.Length - 1
                arNames(intColumn) = objReader.GetName(intColumn)
            Next
            While objReader.Read()
                Dim arValues(arNames.Length - 1) As Object
                For intColumn As Integer = 0 To arNames.Length - 1
                    Try
                        arValues(intColumn) = objReader.GetValue(intColumn)
                    Catch ex As FormatException
                        ' A DATETIME column that holds a date written as text in the program's
                        ' culture (Date.Now.ToString) gives that text back, as Jet would convert it.
                        arValues(intColumn) = objReader.GetString(intColumn)
                    End Try
                Next
                lstRows.Add(arValues)
            End While
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return lstRows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            If intRow < lstRows.Count Then intRow += 1
            Return intRow < lstRows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Dim intColumn As Integer = Array.FindIndex(arNames, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
                If intColumn < 0 Then Throw New IndexOutOfRangeException(strName)
                If intRow < 0 OrElse intRow >= lstRows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Return lstRows(intRow)(intColumn)
            End Get
        End Property

        Public Sub Close()
        End Sub

        ''' <summary>
        ''' Copies the rows into a new table. A column takes the type its values share.
        ''' </summary>
        Friend Function FillTable(ByVal dtTable As DataTable) As Integer
            For intIndex As Integer = 0 To arNames.Length - 1
                Dim intColumn As Integer = intIndex
                Dim lstTypes As List(Of Type) = lstRows.Where(Function(r) Not TypeOf r(intColumn) Is DBNull).Select(Function(r) r(intColumn).GetType()).Distinct().ToList()
                dtTable.Columns.Add(arNames(intColumn), If(lstTypes.Count = 1, lstTypes(0), GetType(Object)))
            Next
            For Each arValues As Object() In lstRows
                dtTable.Rows.Add(arValues)
            Next
            Return lstRows.Count
        End Function

    End Class

    Friend Class OleDbDataAdapter

        Public ReadOnly Property SelectCommand As New OleDbCommand

        Public Sub New(ByVal strSelectCommandText As String, ByVal objSelectConnection As OleDbConnection)
            SelectCommand.CommandText = strSelectCommandText
            SelectCommand.Connection = objSelectConnection
        End Sub

        ''' <summary>
        ''' Fills a new table of the given name. A closed connection is opened for the query and
        ''' closed again, as OLE DB does.
        ''' </summary>
        Public Function Fill(ByVal objDataSet As DataSet, ByVal strSrcTable As String) As Integer
            Dim blOpened As Boolean = SelectCommand.Connection.objSqlite Is Nothing
            If blOpened Then SelectCommand.Connection.Open()
            Try
                Return SelectCommand.ExecuteReader().FillTable(objDataSet.Tables.Add(strSrcTable))
            Finally
                If blOpened Then SelectCommand.Connection.Close()
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Rewrites the Jet SQL that the program sends where SQLite has other syntax. String literals
    ''' are left alone, except a literal that is exactly a {GUID}.
    ''' </summary>
    Friend Class JetSql

        Private Shared ReadOnly rxLiteral As New Regex("'(?:[^']|'')*'")
        Private Shared ReadOnly rxGuidLiteral As New Regex("^'\{([0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12})\}'$")
        Private Shared ReadOnly rxGuid As New Regex("\{([0-9A-Fa-f]{8}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{4}-[0-9A-Fa-f]{12})\}")
        Private Shared ReadOnly rxDeleteStar As New Regex("\bDELETE\s+\*\s+FROM\b", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxIdentity As New Regex("@@IDENTITY\b", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxTop As New Regex("^(\s*SELECT\s+)TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        Private Shared ReadOnly rxLastOrderTerm As New Regex("\bORDER\s+BY\s+(?:.*,\s*)?(?:(\w+)\.)?\w+(?:\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Public Shared Function Translate(ByVal strSql As String) As String
            Dim sbSql As New StringBuilder
            Dim intParameter As Integer = 0
            Dim intPosition As Integer = 0

            For Each objLiteral As Match In rxLiteral.Matches(strSql)
                sbSql.Append(TranslateCode(strSql.Substring(intPosition, objLiteral.Index - intPosition), intParameter))
                sbSql.Append(rxGuidLiteral.Replace(objLiteral.Value, "'$1'"))
                intPosition = objLiteral.Index + objLiteral.Length
            Next
            sbSql.Append(TranslateCode(strSql.Substring(intPosition), intParameter))

            Dim strResult As String = sbSql.ToString()
            Dim objTop As Match = rxTop.Match(strResult)
            If objTop.Success Then
                ' Jet's TOP n keeps every row tied on the ORDER BY; rowid in the same direction
                ' puts the row inserted last (DESC) or first (ASC) ahead among ties.
                strResult = objTop.Groups(1).Value & strResult.Substring(objTop.Length)
                Dim objOrder As Match = rxLastOrderTerm.Match(strResult)
                If objOrder.Success Then
                    strResult &= ", " & If(objOrder.Groups(1).Success, objOrder.Groups(1).Value & ".", "") & "rowid " & If(objOrder.Groups(2).Success, objOrder.Groups(2).Value, "ASC")
                End If
                strResult &= " LIMIT " & objTop.Groups(2).Value
            End If

            Return strResult
        End Function

        ''' <summary>
        ''' Translates SQL text outside string literals: positional ? markers, bare {GUID} values,
        ''' DELETE * FROM and @@IDENTITY.
        ''' </summary>
        Private Shared Function TranslateCode(ByVal strCode As String, ByRef intParameter As Integer) As String
            Dim sbCode As New StringBuilder
            For Each chCode As Char In rxIdentity.Replace(rxDeleteStar.Replace(rxGuid.Replace(strCode, "'$1'"), "DELETE FROM"), "last_insert_rowid()")
                If chCode = "?"c Then
                    intParameter += 1
                    sbCode.Append("@p").Append(intParameter)
                Else
                    sbCode.Append(chCode)
                End If
            Next
            Return sbCode.ToString()
        End Function

        ''' <summary>
        ''' Turns a Jet LIKE pattern (% any text, _ one character, [set], [!set]) into a regular
        ''' expression.
        ''' </summary>
        Public Shared Function LikePattern(ByVal strPattern As String) As String
            Dim sbPattern As New StringBuilder("^")
            Dim intIndex As Integer = 0
            While intIndex < strPattern.Length
                Dim chPattern As Char = strPattern(intIndex)
                Dim intClose As Integer = If(chPattern = "["c, strPattern.IndexOf("]"c, intIndex + 2), -1)
                If chPattern = "%"c Then
                    sbPattern.Append(".*")
                ElseIf chPattern = "_"c Then
                    sbPattern.Append(".")
                ElseIf intClose > 0 Then
                    Dim strSet As String = strPattern.Substring(intIndex + 1, intClose - intIndex - 1)
                    Dim blNegate As Boolean = strSet.StartsWith("!") AndAlso strSet.Length > 1
                    If blNegate Then strSet = strSet.Substring(1)
                    sbPattern.Append(If(blNegate, "[^", "[")).Append(Regex.Escape(strSet).Replace("]", "\]")).Append("]")
                    intIndex = intClose
                Else
                    sbPattern.Append(Regex.Escape(chPattern.ToString()))
                End If
                intIndex += 1
            End While
            Return sbPattern.Append("$").ToString()
        End Function

    End Class

    ''' <summary>
    ''' Base of the Jet functions the SQL uses. An error inside a function is kept and raised
    ''' again when the statement returns, as Jet raises it from the statement.
    ''' </summary>
    Friend MustInherit Class JetFunction
        Inherits SqliteFunction

        <ThreadStatic> Private Shared objError As Exception

        Public NotOverridable Overrides Function Invoke(ByVal args() As Object) As Object
            Try
                If args.Any(Function(o) o Is Nothing OrElse TypeOf o Is DBNull) Then Return DBNull.Value
                Return Evaluate(args)
            Catch ex As Exception
                If objError Is Nothing Then objError = ex
                Return DBNull.Value
            End Try
        End Function

        Protected MustOverride Function Evaluate(ByVal args() As Object) As Object

        Friend Shared Function Checked(Of T)(ByVal fnStatement As Func(Of T)) As T
            objError = Nothing
            Dim objResult As T = fnStatement()
            If objError IsNot Nothing Then
                Dim ex As Exception = objError
                objError = Nothing
                Throw ex
            End If
            Return objResult
        End Function

    End Class

    ''' <summary>
    ''' x LIKE pattern, as Jet matches it: without regard to case, with [x] sets.
    ''' </summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLike
        Inherits JetFunction

        Protected Overrides Function Evaluate(ByVal args() As Object) As Object
            Return If(Regex.IsMatch(Convert.ToString(args(1)), JetSql.LikePattern(Convert.ToString(args(0))), RegexOptions.IgnoreCase Or RegexOptions.Singleline), 1, 0)
        End Function

    End Class

    ''' <summary>
    ''' MID(text, start[, length]).
    ''' </summary>
    <SqliteFunction(Name:="mid", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class JetMid
        Inherits JetFunction

        Protected Overrides Function Evaluate(ByVal args() As Object) As Object
            If args.Length = 2 Then Return Mid(Convert.ToString(args(0)), Convert.ToInt32(args(1)))
            Return Mid(Convert.ToString(args(0)), Convert.ToInt32(args(1)), Convert.ToInt32(args(2)))
        End Function

    End Class

    ''' <summary>
    ''' CINT(value).
    ''' </summary>
    <SqliteFunction(Name:="cint", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCInt
        Inherits JetFunction

        Protected Overrides Function Evaluate(ByVal args() As Object) As Object
            Return CInt(args(0))
        End Function

    End Class

End Namespace
