Imports Microsoft.Office.Interop

Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    Private WordApp As Word.Application

    Private Sub ButtonExportMedEpicris_Click(sender As Object, e As EventArgs) Handles ButtonExportMedEpicris.Click
        Dim ColorForGood, ColorForNeutral, ColorForBadly As Word.WdColor
        If My.Settings.DefaultColor = True Then
            ColorForGood = WordColor("Grün")
            ColorForNeutral = WordColor("Dunkelorange")
            ColorForBadly = WordColor("Rote")
        Else
            ColorForGood = My.Settings.GutColor
            ColorForNeutral = My.Settings.NormalColor
            ColorForBadly = My.Settings.BadColor
        End If
        ExportToReport(Function(DocWord)
                           Dim GroupsWritten As Integer = 0
                           For g = 0 To lenGrpMass
                               If FullGrpMass(g, 1) <> "23" And FullGrpMass(g, 1) <> "58" Then
                                   FlagErrorAdd = False
                                   Serching_Table_Pacients_Universal(FullGrpMass(g, 0), FullGrpMass(g, 1), ActivePacient, ColorForGood, ColorForNeutral, ColorForBadly, TTFount, DocWord, Nothing, Nothing, Nothing, GroupsWritten)
                                   ' GroupsWritten stays 0 until a group has written rows.
                                   If FlagErrorAdd = False Then GroupsWritten += 1
                               End If
                           Next
                           Return GroupsWritten > 0
                       End Function)
    End Sub

    Private Sub ButtonExportProduktEpicris_Click(sender As Object, e As EventArgs) Handles ButtonExportProduktEpicris.Click
        Dim GoodName As String = "Grün", NeutralName As String = "Dunkelorange", BadName As String = "Rote"
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodlistColors", "False") = "True" Then
            GoodName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListGoodColor", GoodName)
            NeutralName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListNormalColor", NeutralName)
            BadName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodListBedColor", BadName)
        End If
        ExportToReport(Function(DocWord)
                           For g = 0 To lenGrpMass
                               If FullGrpMass(g, 1) = "23" Or FullGrpMass(g, 1) = "58" Then
                                   Serching_Table_Pacients_Food(FullGrpMass(g, 0), ActivePacient, WordColor(GoodName), WordColor(NeutralName), WordColor(BadName), TTFount, DocWord, Nothing, Nothing, Nothing)
                               End If
                           Next
                           ' The table starts with one empty row; more cells mean that something was written.
                           Return MyTableWord.Range.Cells.Count > 2
                       End Function)
    End Sub

    ''' <summary>
    ''' The frame of both exports: the report must be free; it is opened in Word with a two-column
    ''' table at its end, MyTableWord, which WriteGroups fills. The report is saved only when
    ''' WriteGroups wrote something; otherwise it stays as it was and the user is told that nothing
    ''' was selected. After a failure it stays as it was too, and the error is shown.
    ''' </summary>
    Sub ExportToReport(WriteGroups As Func(Of Word.Document, Boolean))
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If
        LoadPanel.Visible = True
        Me.Refresh()
        WordApp = New Word.Application
        WordApp.Visible = False
        Dim DocWord As Word.Document = WordApp.Documents.Open(MainForm.TempWordName)
        DocWord.Activate()
        WordApp.Selection.EndOf()
        MyTableWord = DocWord.Tables.Add(WordApp.Selection.Range, 1, 2)
        Dim Written As Boolean = False, Failure As String = Nothing
        Try
            Written = WriteGroups(DocWord)
        Catch ex As Exception
            Failure = ex.Message
        End Try
        If Written = True And Failure Is Nothing Then DocWord.SaveAs(MainForm.TempWordName)
        DocWord.Close(False)
        WordApp.Quit(False)
        WordApp = Nothing
        LoadPanel.Visible = False
        If Failure IsNot Nothing Then
            MainForm.MessageGenerator("Error Word", Failure)
        ElseIf Written = False Then
            MainForm.MessageGenerator("Error No Select", "")
        End If
    End Sub

    ''' <summary>
    ''' The twelve colour names of the settings' colour boxes as Word colours.
    ''' </summary>
    Function WordColor(ColorName As String) As Word.WdColor
        Select Case ColorName
            Case "Schwarz" : Return Word.WdColor.wdColorBlack
            Case "Blau" : Return Word.WdColor.wdColorBlue
            Case "Türkis" : Return Word.WdColor.wdColorTurquoise
            Case "Hellgrün" : Return Word.WdColor.wdColorBrightGreen
            Case "Rote" : Return Word.WdColor.wdColorRed
            Case "Gelb" : Return Word.WdColor.wdColorYellow
            Case "Dunkelblau" : Return Word.WdColor.wdColorDarkBlue
            Case "Grün" : Return Word.WdColor.wdColorGreen
            Case "Violett" : Return Word.WdColor.wdColorViolet
            Case "Dunkelrot" : Return Word.WdColor.wdColorDarkRed
            Case "Dunkelorange" : Return Word.WdColor.wdColorOrange
            Case "Grau" : Return Word.WdColor.wdColorGray50
        End Select
        Return Word.WdColor.wdColorAutomatic
    End Function

    ''' <summary>
    ''' After the preview the form comes back once Word has let go of the report.
    ''' </summary>
    Private Sub Timerword_Tick(sender As Object, e As EventArgs) Handles Timerword.Tick
        If MainForm.CheckFileProcess(MainForm.TempWordName) = True Then
            Timerword.Enabled = False
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub
End Class
