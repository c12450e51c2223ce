Imports Microsoft.Office.Interop

''' <summary>
''' Turns the current report into a PDF file that the user names.
''' </summary>
Public Class ConvertWordToPDF

    Private Sub ConvertWordToPDF_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LabelReport.Text = MainForm.TempWordName
        Me.TopMost = True
    End Sub

    Private Sub ButtonConvert_Click(sender As Object, e As System.EventArgs) Handles ButtonConvert.Click

        ' Conversion goes on only when CheckFileProcess reports the report as free; otherwise the
        ' form stays open after the warning.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If

        Dim dlg As New SaveFileDialog()
        dlg.FileName = MainForm.GetFileName()
        dlg.Filter = "PDF|*.pdf"
        ' Cancelling the dialog leaves the form open, so the user can pick another name.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

        If SaveAsPDF(dlg.FileName) = True Then
            MainForm.MessageGenerator("Action is completed", "")
        Else
            MainForm.MessageGenerator("Error PDF", "")
        End If
        ' The form closes after either message, success or error.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Word opens the report invisibly and saves it as PDF. False when that fails.
    ''' </summary>
    Public Function SaveAsPDF(ByVal PdfName As String) As Boolean

        Try
            Dim WordApp As New Word.Application
            WordApp.Visible = False
            Dim WordDokument As Word.Document = WordApp.Documents.Open(MainForm.TempWordName)
            ' Close(False) discards changes, so only the PDF at PdfName is written and the report
            ' itself stays as it was.
            WordDokument.SaveAs(PdfName, Word.WdSaveFormat.wdFormatPDF)
            WordDokument.Close(False)
            WordApp.Quit(False)
            Return True
        Catch ex As Exception
            ' An exception at any step, even after SaveAs has written the PDF, makes the result
            ' False.
            Return False
        End Try

    End Function
End Class
