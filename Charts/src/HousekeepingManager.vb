' Loops forever on the calling thread, sleeping 59 seconds per pass and logging any exception that
' interrupts the sleep.
Imports System.Threading

Public Class HousekeepingManager

    Public Sub Run()

        Do

            Try

                ' 30000 * 2 - 1000 = 59000 ms per pass.
                Thread.Sleep(30000 * 2 - 1000)

            Catch ex As ThreadAbortException
                SetErrorLog("Unexpected abortion of thread: " & ex.Message)
            Catch ex As Exception
                SetErrorLog("Unexpected error in thread: " & ex.Message)
            End Try

        Loop


    End Sub


End Class
