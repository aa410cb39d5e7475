Imports System.Math
Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Imports System.Security
Imports System.Management
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports TallComponents.PDF
Imports TallComponents.PDF.Layout
Imports TallComponents.PDF.Rasterizer
Imports TallComponents.PDF.Rendering

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

End Class
