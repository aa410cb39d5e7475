Imports XPTable.Models

''' <summary>
''' Types of the download transfer.
''' </summary>
Public Class NetworkHandler

    ''' <summary>
    ''' The file being fetched for a row of the download queue table: the row and the download ID
    ''' held in its Tag. A queue row converts to it; no row gives Nothing.
    ''' </summary>
    Public Class DownloadFile

        Public Row As Row
        Public ID As String

        Public Shared Widening Operator CType(ByVal objRow As Row) As DownloadFile
            If objRow Is Nothing Then Return Nothing
            Return New DownloadFile With {.Row = objRow, .ID = CStr(objRow.Tag)}
        End Operator

    End Class

End Class
