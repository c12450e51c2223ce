Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class MainForm

	''' <summary>
	''' "NEW" makes a new report at TempWordName that holds the title page alone. "REBUT" makes the
	''' title page of the report at TempWordName anew from today's values; the title page is the
	''' report's first section, and what follows it (screenshots, exports) stays.
	''' </summary>
	Public Sub CreateMainWordPage(ByVal Modus As String, ByVal CheckTitle As Integer)

		WordApp = New Word.Application
		WordApp.Visible = False

		Dim WordDokument As Word.Document
		If Modus = "REBUT" Then
			WordDokument = WordApp.Documents.Open(TempWordName)
			WordDokument.Sections(1).Range.Delete()
		Else
			WordDokument = WordApp.Documents.Add()
		End If
		WordDokument.Activate()

		WordApp.Selection.HomeKey(Word.WdUnits.wdStory)
		WordApp.Selection.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphCenter

		TitleLine(Message_Header, 24, True)
		TitleLine(Message_Title, 16, True)

		' The title picture from the settings, else the one shipped with the program.
		If My.Settings.DirToMainImage <> Nothing AndAlso File.Exists(My.Settings.DirToMainImage) Then
			WordApp.Selection.InlineShapes.AddPicture(My.Settings.DirToMainImage)
		Else
			AddPictureToWord(My.Resources.DefaultTitleImage)
		End If
		WordApp.Selection.TypeParagraph()

		TitleLine(Message_Title_Name, 14, True)
		TitleLine(Message_Title_Datum, 12, False)

		If SelectedPatient_Name_LastName_Date <> Nothing Then
			TitleLine(SelectedPatient_Name_LastName_Date, 14, True)
			TitleLine(SelectedPatient_Date, 12, False)
		End If

		If CompanyLogo <> Nothing AndAlso File.Exists(CompanyLogo) Then
			WordApp.Selection.InlineShapes.AddPicture(CompanyLogo)
			WordApp.Selection.TypeParagraph()
		End If

		TitleLine(Message_Footer, 10, False)
		TitleLine(Message_Adresse_Footer, 10, False)
		TitleLine(Message_Phone_Footer, 10, False)

		WordApp.Selection.InsertBreak(Word.WdBreakType.wdSectionBreakNextPage)

		WordDokument.SaveAs(TempWordName)
		WordDokument.Close(False)
		WordDokument = Nothing
		WordApp.Quit(False)

		WordApp = Nothing

	End Sub

	''' <summary>
	''' A value of one space stands for an empty field and writes nothing.
	''' </summary>
	Private Sub TitleLine(ByVal Text As Object, ByVal Size As Integer, ByVal Bold As Boolean)

		If Text Is Nothing OrElse Trim(Text) = "" Then Exit Sub

		WordApp.Selection.Font.Size = Size
		WordApp.Selection.Font.Bold = Bold
		WordApp.Selection.TypeText(Text)
		WordApp.Selection.TypeParagraph()

	End Sub

	''' <summary>
	''' Word takes pictures from files, so the picture goes through a temporary PNG file.
	''' </summary>
	Private Sub AddPictureToWord(ByVal SomeImage As Image)

		Dim TempPicture = Path.Combine(Path.GetTempPath(), "ScreenReportPicture.png")
		SomeImage.Save(TempPicture, Imaging.ImageFormat.Png)
		WordApp.Selection.InlineShapes.AddPicture(TempPicture)
		File.Delete(TempPicture)

	End Sub

	''' <summary>
	''' Appends the picture and then the text at the end of the report and saves it. False when
	''' the report could not be opened or written.
	''' </summary>
	Public Function ExportImageToWord(ByVal SomeImage As Image, ByVal SomeText As String) As Boolean

		Try
			WordApp = New Word.Application
			WordApp.Visible = False
			Dim WordDokument As Word.Document = WordApp.Documents.Open(TempWordName)
			WordDokument.Activate()

			WordApp.Selection.EndOf()
			AddPictureToWord(SomeImage)
			WordApp.Selection.TypeParagraph()
			WordApp.Selection.TypeText(SomeText)
			WordApp.Selection.TypeParagraph()

			WordDokument.SaveAs(TempWordName)
			WordDokument.Close(False)
			WordDokument = Nothing
			WordApp.Quit(False)
			WordApp = Nothing
			Return True
		Catch ex As Exception
			WordApp = Nothing
			Return False
		End Try

	End Function

	''' <summary>
	''' On release the chosen tool's shape is drawn into the picture itself, with the pens and
	''' points that the MouseMove preview used, and the new picture goes into the undo history.
	''' </summary>
	Private Sub PictureBoxClippers_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)

		If PictureBoxClippers.Image Is Nothing Then Exit Sub

		Dim NewBitm As New Bitmap(PictureBoxClippers.Image)
		Dim gr As Graphics = Graphics.FromImage(NewBitm)

		If BlueRectangleTool.Checked Then
			gr.DrawRectangle(DarkBluePen, PointX - 1, PointY - 1, e.X + 2 - PointX, e.Y + 2 - PointY)
		ElseIf RedRectangleTool.Checked Then
			gr.DrawRectangle(RedPen, PointX, PointY, e.X - PointX, e.Y - PointY)
		ElseIf BlueCircleTool.Checked Then
			gr.DrawEllipse(DarkBluePen, PointX - 1, PointY - 1, e.X + 2 - PointX, e.Y + 2 - PointY)
		ElseIf RedCirkleTool.Checked Then
			gr.DrawEllipse(RedPen, PointX, PointY, e.X - PointX, e.Y - PointY)
		ElseIf ArrowToolStripMenuItem.Checked Then
			gr.DrawLine(RedPen, PointX, PointY, e.X, e.Y)
		ElseIf GelbStiftToolStripMenuItem.Checked Then
			' The marker's whole stroke; after it a new stroke begins.
			Dim Points(curveCollectionXY.Count - 1) As Point
			For i = 1 To curveCollectionXY.Count
				Points(i - 1) = curveCollectionXY(i)
			Next
			If Points.Length > 1 Then gr.DrawCurve(YellowPen, Points)
			OldX = -1
			OldY = -1
			curveCollectionXY.Clear()
		Else
			gr.Dispose()
			Exit Sub
		End If

		gr.Dispose()
		PictureBoxClippers.Image = NewBitm
		Me.Cursor = Cursors.Arrow

		BackupImagesMassAdd()

	End Sub

End Class
