' Moves a patient's epicrisis records from the DataGridViewEpicrise grid into the Word table
' MyTableWord, and reloads that grid when a patient is chosen. TakeAlredySelectedPacient and the
' TimerStartLoadEpicris tick both set ActivePacient, find the database files through the registry,
' clear the grid and refill it with GetEpicris and ChekTabel. Serching_Table_Pacients_Universal
' then hides the rows outside one group, date and dispersion limit, writes the visible rows into
' the table, and makes every row visible again. Soft_Version, ActivePacient, Stolbec, DGood and
' DNorm are form-level state that these methods share. A second timer makes two export buttons
' blink.
Imports System.Reflection
Imports Microsoft.Office.Interop.Word


Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filters the grid down to one group, sorts it by Disperison and, in WORD mode only, appends a
    ''' group heading and then the matching records two per table row; GroupsWritten = 0 also adds
    ''' the patient and date header row first.
    ''' </summary>
    Sub Serching_Table_Pacients_Universal(ByVal GrpName As String, ByVal GrpID As String, ByVal PacientName As String, ByVal ColorForGood As Microsoft.Office.Interop.Word.WdColor, ByVal ColorForNeutral As Microsoft.Office.Interop.Word.WdColor, ByVal ColorForBadly As Microsoft.Office.Interop.Word.WdColor, ByVal FontSize As Integer, ByVal DocWordIn As Microsoft.Office.Interop.Word.Document, ByVal xColorGood As PdfSharp.Drawing.XSolidBrush, ByVal xColorNeutral As PdfSharp.Drawing.XSolidBrush, ByVal xColorBad As PdfSharp.Drawing.XSolidBrush, ByVal GroupsWritten As Integer)
        '##############################################################################
        '######ПРОЦЕДУРА ПОИСКА НУЖНОЙ ЕПИКРИЗЫ ИЗ ТАБЛИЦЫ В ДОКУМЕНТ######
        Dim i As Integer
        ' Maximum is reset to 0 and then raised once per matching row, so the progress bar counts
        ' only this group's records; lowering Maximum also pulls Value down to it.
        ProgressBarWork.Maximum = 0
        Dim FlagSelected As Boolean = False     'ФЛАГ ОБОЗНАЧЕНИЯ ЧТО ДАННАЯ ГРУППА В ДАННОЕ ВРЕМЯ И ДАННОГО ПАЦИЕНТА ИМЕЕТСЯ
        Dim FindStringX As String = "GRP"
        ' The row count is taken once and reused by all three loops below.
        Dim backStart As Integer = DataGridViewEpicrise.Rows.Count        'ОПРЕДЕЛЯЕМ ОКОНЕЧНОЕ КОЛИЧЕСТВО ЗАПИСЕЙ ДЛЯ ПОИСКА В ТАБЛИЦЕ
        DataGridViewEpicrise.Rows(0).Selected = True
        If GrpName <> "" And GrpName <> Nothing Then
            '#####################################
            For i = 0 To backStart - 1
                Dim FindStringName As String = DataGridViewEpicrise(FindStringX, i).Value
                ' A row stays visible only if its GRP text starts with GrpName, ignoring case, and
                ' date, dispersion limit and group ID all match. For example, "card" matches
                ' "Cardiology" but not "Pericard", because IndexOf must return 0.
                If FindStringName.ToLower.IndexOf(GrpName.ToLower) = 0 And ComboBoxDate.Text = DataGridViewEpicrise("Date", i).Value And DataGridViewEpicrise("Disperison", i).Value <= LabelDisp.Text And GrpID = DataGridViewEpicrise("IDGROUP", i).Value Then
                    DataGridViewEpicrise.Rows(i).Visible = True
                    FlagSelected = True
                    ProgressBarWork.Maximum = ProgressBarWork.Maximum + 1
                Else
                    DataGridViewEpicrise.Rows(i).Visible = False
                End If
            Next

            '##########################
        End If
        ' Sorting happens after filtering; Visible belongs to each row, so hidden rows stay hidden
        ' and the records are written from lowest to highest dispersion.
        DataGridViewEpicrise.Sort(DataGridViewEpicrise.Columns("Disperison"), System.ComponentModel.ListSortDirection.Ascending)
        Select Case MainForm.WorkModus
            Case "WORD"
                DocWordIn.Application.Selection.EndOf(Missing.Value, Missing.Value)
                ' Starting at column 1 makes the first record open a new table row.
                Stolbec = 1
                If FlagSelected = True Then '###### ЕСЛИ ГРУППА ОБНАРУЖЕНА В ДАТУ И В ДИСПЕРИЗАЦИИ - ТО ВЫПОЛНЯЕМ ПЕРЕНОС ДАННЫХ В ЭПИКРИЗА ЕСЛИ НЕТ ТО НИЧЕГО(- скипаем)####
                    '############ ЕСЛИ ДАННЫЙ ПАЦИЕНТ НЕ НАЙДЕН В ТАБЛИЦЕ - ТО СОЗДАЕМ СТРОКУ(добавляем) В ВОРДЕ И ПРИВЯЗЫВАЕМ К НЕЙ А СТРОКЕ СЛЕДЮЩЕЕ
                    '########ПРОВЕРКА ЕСТЬ ЛИ ДАННЫЙ ПАЦИЕНТ В ТАБЛИЦЕ ВОРД
                    If GroupsWritten = 0 Then
                        ' The patient header row, with ActivePacient in column 1 and the chosen
                        ' date in column 2, is written only before the first group.
                        MyTableWord.Rows.Add()
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = ActivePacient
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 2).Range.Text = My.Resources.MyStrings.AuswahlDatum_InWord + ComboBoxDate.Text
                    End If
                    '####
                    '############ ДОБАВЛЯЕМ СТРОКУ СОЗДАЕТ название - группа, вставляем текст, обрамляем...
                    MyTableWord.Rows.Add()
                    ' Each write targets row index MyTableWord.Range.Cells.Count - 1, which is the
                    ' same address the record loop uses later.
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = " - " + GrpName
                    LabelGroup.Text = GrpName
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Color = Microsoft.Office.Interop.Word.WdColor.wdColorDarkGreen
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 11
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = True
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderTop).Visible = True
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderBottom).Visible = True
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderRight).Visible = True
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderLeft).Visible = True
                    ' The side borders are made visible and then coloured white, which leaves only
                    ' the top and bottom lines showing around the heading.
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                    MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                    If GroupsWritten = 0 Then
                        ' The black bottom border under column 2 is drawn only when this heading
                        ' directly follows the patient header row.
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 2).Borders(WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorBlack
                    End If
                    '############ ПЕРЕВЕЛИ ПОЗИЦИЮ СЛУШБЧИКА В НОВУЮ СТРОКУ - НА ПЕРВЫЙ СТОЛБИК
                    Stolbec = 1
                    '############
                    Try
                        DocWordIn.Application.Selection.EndOf(Missing.Value, Missing.Value)    'СДВИГАЕМ ВИМАЮЩИЙ КУРСОР В НОВЫЙ ПУСТЫЙ АБЗАЦ ЧТОБЫ ПИСАТЬ ТУДА
                    Catch ex As Exception
                    End Try
                Else
                    If GroupsWritten = 0 Then
                        ' FlagErrorAdd is set only when no group has been written yet and this
                        ' group found nothing; no heading is added, but the loop below still runs.
                        FlagErrorAdd = True     '#### УСТАНАВЛИВАЕМ ФЛАГ ЧТО НЕ НАШЛИ ЗАПИСЕЙ   ПРИ ЭТОМ СОХЛАДЯ ГРУППУ-(скипаем)####
                    End If
                End If

                '###############ИЩЕМ--И ПЕРЕНОСИМ ДАННЫЕ ИЗ ТАБЛИЦЫ В ВОРД В 1 ИЛИ 2 ЭЛЕМЕНТА СТРОКИ
                '###############ОСРОВНОЙ ЦИКЛ ПЕРЕБИРАЮЩИЙ СТРОКИ

                For p = 0 To backStart - 1
                    ' Only rows left visible by the filter are written. With an empty GrpName no
                    ' row was hidden above, so every row already visible on entry is written.
                    If DataGridViewEpicrise.Rows(p).Visible = True Then
                        Dim RowColor As Microsoft.Office.Interop.Word.WdColor
                        RowColor = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic

                        ' Colour bands by dispersion: with DGood = 20 and DNorm = 50, a value of
                        ' 10 is good, 20 or 35 is neutral, and 50 or more is bad. A later test
                        ' overrides an earlier one, and automatic colour remains if none applies.
                        If DataGridViewEpicrise("Disperison", p).Value < DGood Then
                            RowColor = ColorForGood
                        End If
                        If DataGridViewEpicrise("Disperison", p).Value >= DGood And DataGridViewEpicrise("Disperison", p).Value < DNorm Then
                            RowColor = ColorForNeutral
                        End If
                        If DataGridViewEpicrise("Disperison", p).Value >= DNorm Then
                            RowColor = ColorForBadly
                        End If

                        ' A new row is added only for column 1. For three records this traces as:
                        ' add a row and write column 1, write column 2, then add a row and write
                        ' column 1.
                        If Stolbec <> 2 Then
                            MyTableWord.Rows.Add()
                        End If
                        If DataGridViewEpicrise("Description", p).Value = True Then
                            ' The increment is capped at Maximum, so extra visible rows (for
                            ' example, when GrpName is empty and Maximum stayed 0) never push
                            ' Value past it.
                            If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                ProgressBarWork.Value = ProgressBarWork.Value + 1
                            End If
                            ' When the Description flag is set, Description_Text is appended after
                            ' the Notes.
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = DataGridViewEpicrise("Disperison", p).Value & "  -   " & DataGridViewEpicrise("Name", p).Value & "   " & DataGridViewEpicrise("Notes", p).Value & " - " & DataGridViewEpicrise("Description_Text", p).Value

                        Else
                            If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                ProgressBarWork.Value = ProgressBarWork.Value + 1
                            End If
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = DataGridViewEpicrise("Disperison", p).Value & "  -   " & DataGridViewEpicrise("Name", p).Value & "   " & DataGridViewEpicrise("Notes", p).Value

                        End If
                        ' Shows progress as done/total, using the counts kept in ProgressBarWork.
                        Labelinfo.Text = My.Resources.MyStrings.TransferData_Text + ProgressBarWork.Value.ToString + "/" + ProgressBarWork.Maximum.ToString
                        LabelName.Text = DataGridViewEpicrise("Disperison", p).Value & "  -   " & DataGridViewEpicrise("Name", p).Value
                        ' Every record cell gets its band colour and gray borders on all four
                        ' sides.
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Color = RowColor
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderTop).Visible = True
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderBottom).Visible = True
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderRight).Visible = True
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderLeft).Visible = True
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                        MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Size = FontSize

                        '###### ЭТО НЕОБХОДИМО ЧТОБЫ УЗНАВАТЬ КАКУЮ ПРОЦЕДУРУ ПОМЕЧАТЬ ЖЫРНЫМ
                        Try
                            ' Only records in the good band (below DGood) are bold; errors from
                            ' Word while formatting are ignored.
                            If DataGridViewEpicrise("Disperison", p).Value < DGood Then
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Bold = True
                            Else
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Bold = False
                            End If
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Size = FontSize
                        Catch ex As Exception
                        End Try
                        '#######
                        Try
                            DocWordIn.Application.Selection.EndOf(Missing.Value, Missing.Value)    'СДВИГАЕМ ВИМАЮЩИЙ КУРСОР В НОВЫЙ ПУСТЫЙ АБЗАЦ ЧТОБЫ ПИСАТЬ ТУДА
                        Catch ex As Exception
                        End Try

                        ' Stolbec cycles 1, 2, 1, and its value is kept in form state, so the next
                        ' call resets it to 1 before writing.
                        Stolbec = Stolbec + 1
                        If Stolbec > 2 Then
                            Stolbec = 1
                        End If
                    End If
                Next
        End Select
        '#####
        For i = 0 To backStart - 1
            ' Every row is made visible again so the next group's filter starts from the full
            ' table.
            DataGridViewEpicrise.Rows(i).Visible = True

        Next
    End Sub
    ''' <summary>
    ''' Loads the grid for a patient given by IND and DATA, with 100 as the ChekTabel limit and no
    ''' date.
    ''' </summary>
    Sub TakeAlredySelectedPacient(ByVal IND, ByVal DATA)
        ActivePacient = DATA
        ' If the Soft registry value or its whole key is absent, "NO" skips loading, but
        ' ActivePacient has already been replaced by DATA.
        Soft_Version = If(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "NO"), "NO")
        If Soft_Version <> "NO" Then
            Dim BaseUser As Object
            Dim BaseTune As Object
            ' If the Base registry value is missing, Nothing concatenates as an empty string, so
            ' the path becomes just "\base\baseuser.fdb".
            BaseUser = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" + Soft_Version + "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb"
            BaseTune = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" + Soft_Version + "\1.0\Path", "Base", Nothing) & "\base\Basetune.fdb"
            ' Both rows and columns are cleared, so nothing from the previously loaded patient
            ' remains before GetEpicris runs.
            DataGridViewEpicrise.Rows.Clear()
            DataGridViewEpicrise.Columns.Clear()
            GetEpicris(BaseUser, BaseTune, IND)
            ChekTabel(100, Nothing, 0, True)
        End If
    End Sub

    ''' <summary>
    ''' Does the load for the patient selected in DataGridViewPacients, then switches itself off so
    ''' it runs once each time it is enabled.
    ''' </summary>
    Private Sub TimerStartLoadEpicris_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStartLoadEpicris.Tick

        ' Requires a current row in DataGridViewPacients; the IND of that row selects the records.
        Dim selrowindex As Integer = DataGridViewPacients.CurrentRow.Index
        Dim PacientIND As Object = DataGridViewPacients("IND", selrowindex).Value
        ' Builds the label as "NAME FIRSTNAME - BIRTHDATE", which is later written into the Word
        ' header row.
        ActivePacient = DataGridViewPacients("NAME", selrowindex).Value & " " & DataGridViewPacients("FIRSTNAME", selrowindex).Value & " - " & DataGridViewPacients("BIRTHDATE", selrowindex).Value
        Dim BaseUser As Object
        Dim BaseTune As Object
        ' Uses Soft_Version as it was last set; unlike TakeAlredySelectedPacient, this does not
        ' re-read it or check it for "NO".
        BaseUser = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" + Soft_Version + "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb"
        BaseTune = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" + Soft_Version + "\1.0\Path", "Base", Nothing) & "\base\Basetune.fdb"
        'Получили путь к таблице--- передаем его и код пациента Получаем таблицу после чего фильтруем её
        DataGridViewEpicrise.Rows.Clear()
        DataGridViewEpicrise.Columns.Clear()
        GetEpicris(BaseUser, BaseTune, PacientIND)
        ' Unlike the fixed limit of 100 above, ChekTabel here gets the dispersion limit and date
        ' currently shown on the form.
        ChekTabel(LabelDisp.Text, ComboBoxDate.Text, 0, True)
        LoadPanel.Visible = False
        DataGridViewPacients.Enabled = True
        ' The panel is hidden and the patient grid enabled again before the timer stops itself.
        TimerStartLoadEpicris.Enabled = False
    End Sub


    ''' <summary>
    ''' On each tick the two export buttons swap between White and WhiteSmoke in opposite phase,
    ''' which makes them blink alternately.
    ''' </summary>
    Private Sub TimerBlinkButton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerBlinkButton.Tick
        If ButtonExportMedEpicris.BackColor = Color.White Then
            ButtonExportMedEpicris.BackColor = Color.WhiteSmoke
            ButtonExportProduktEpicris.BackColor = Color.White
        Else
            ButtonExportMedEpicris.BackColor = Color.White
            ButtonExportProduktEpicris.BackColor = Color.WhiteSmoke
        End If
    End Sub
End Class
