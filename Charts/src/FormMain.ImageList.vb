' Contributes a single image list field to the main window class, which is split across partial
' files.
Imports Microsoft.Win32
Imports System.Web.Services.Protocols
Imports System
Imports System.Drawing
Imports System.Web
Imports System.Web.Services
Imports System.Windows.Forms
Imports System.IO.Compression
Imports XPTable.Models
Imports XPTable.Editors
Imports ICSharpCode
Imports System.Net.Sockets

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Variables and Sub New()"

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in the class bind to this list's events; the field
    ''' is Nothing until assigned.
    ''' </summary>
    Public WithEvents ImageListMain As System.Windows.Forms.ImageList

#End Region

End Class
