' Adds read-only settings to the main form (a REST base address, a fixed client identifier and a
' key value) plus a menu item field whose events the form can handle.
Imports NDAC.Lib
Imports NDAC.Lib.Structure
Imports System.IO.Compression
Imports Core

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "System"

    Public ReadOnly Property BaseURI As String
        Get
            ' Joins the two strings as they are, so any separator between domain and path must
            ' already be in one of them.
            Return Init.Framework.strServerDomain + strServerLocalPathRESTAPI
        End Get
    End Property
    Public ReadOnly Property ClientIdentifier As String
        Get
            Return "charts-desktop"
        End Get
    End Property
    Public ReadOnly Property DBPass As String
        Get
            ' Returns the strPrivateKey field directly, so each read sees its current value.
            Return strPrivateKey
        End Get
    End Property

#End Region

#Region "Download Form Objects"

#Region "Download > Index"

#End Region

#End Region

#Region "Menu Strip"

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the item's events.
    ''' </summary>
    Friend WithEvents AboutNDACToolStripMenuItem As ToolStripMenuItem

#End Region

#Region "Manage Content"
#End Region


#Region "Download"

#End Region


End Class
