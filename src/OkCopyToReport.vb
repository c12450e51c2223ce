''' <summary>
''' The notice that a picture went into the report. It closes itself after a short while, shown
''' modally from the toolbar or over the whole screen after a quick shot.
''' </summary>
Public Class OkCopyToReport

    Public Ticks As Integer = 0

    Private Sub OkCopyToReport_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        TimerClose.Enabled = True
    End Sub

    Private Sub TimerClose_Tick(sender As Object, e As System.EventArgs) Handles TimerClose.Tick
        Ticks += 1
        ' 8 ticks of 100 ms
        If Ticks >= 8 Then
            TimerClose.Enabled = False
            Me.Close()
        End If
    End Sub
End Class
