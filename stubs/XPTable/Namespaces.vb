' Part of the XPTable stand-in (see Table.vb). The program's files import XPTable.Editors and XPTable.Sorting
' but use no type of them; the stand-in has no cell editors and no sorting, and these empty types only make
' the two namespaces exist.
Namespace XPTable.Editors
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace XPTable.Sorting
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace
