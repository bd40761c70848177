' Runs Form1 only when no other process holds the named mutex, so one instance runs at a time.
Imports System.Threading
Module Program
    <STAThread()>
    Sub Main()
        Dim evtSync As New Mutex(False, "MyName")

        If evtSync.WaitOne(0, False) = False Then
            Return
        End If

        Application.Run(New Form1())
        evtSync.ReleaseMutex()
    End Sub
End Module
