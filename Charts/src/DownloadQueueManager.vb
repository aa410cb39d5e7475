Imports System.Threading

''' <summary>
''' Runs the download queue. Start creates FormMain.Timer1, whose callback runs once a second on a
''' thread-pool thread and hands FormMain.CheckDownloadQueueForTasks to the form's thread through
''' Invoke; that starts the next queued item whenever no row is being processed. The timer is
''' armed again only after each pass, so passes never overlap.
''' </summary>
Public Class DownloadQueueManager

    Private Const intInterval As Integer = 1000

    ''' <summary>
    ''' Starts the timer with an immediate first pass; later calls leave the running timer alone.
    ''' </summary>
    Public Sub Start()
        If Init.Framework.Timer1 Is Nothing Then
            Init.Framework.Timer1 = New Timer(AddressOf Tick, Nothing, 0, Timeout.Infinite)
        End If
    End Sub

    Private Sub Tick(ByVal state As Object)
        Try
            Init.Framework.Invoke(New MethodInvoker(AddressOf Init.Framework.CheckDownloadQueueForTasks))
        Catch ex As Exception
            SetErrorLog("Download queue manager: " & ex.Message)
        End Try
        Init.Framework.Timer1.Change(intInterval, Timeout.Infinite)
    End Sub

End Class
