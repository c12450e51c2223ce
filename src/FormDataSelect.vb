''' <summary>
''' The dates of the patient's findings; the findings grid shows the ticked ones.
''' </summary>
Public Class FormDataSelect

    Private Sub ButtonOk_Click(sender As Object, e As System.EventArgs) Handles ButtonOk.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' However the list is closed, the grid is filtered anew by the ticked dates and the current
    ''' threshold, as the threshold slider does.
    ''' </summary>
    Private Sub FormDataSelect_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormEpicrisis.ChekTabel(FormEpicrisis.LabelDisp.Text, Nothing, 0, True)
    End Sub
End Class
