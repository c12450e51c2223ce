' Writes the food list for one group of the selected patient. Rows of DataGridViewEpicrise are
' filtered by group, date and dispersion. Category names are taken from the text after the last "
' -" in each item name. Items are then split into good, neutral and bad bands by dispersion
' thresholds, which come from defaults or user registry settings. In WORD mode the bands are
' written in that order into the shared MyTableWord table: each band under a colored heading, each
' category under its own shaded subheading, two items per row, with the shared Stolbec column
' cursor tracking the column. The category list must be complete before any band is written,
' because it fixes the order of subheadings and which subheading each item falls under; grid rows
' are hidden to filter them, later steps read that visibility, and every row is made visible again
' at the end.
Imports Microsoft.Office.Interop

Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Заворот таблицы
    ''' </summary>
    Public Sub Serching_Table_Pacients_Food(ByVal GrpName As String, ByVal PacientName As String, ByVal ColorForGood As Microsoft.Office.Interop.Word.WdColor, ByVal ColorForNeutral As Microsoft.Office.Interop.Word.WdColor, ByVal ColorForBadly As Microsoft.Office.Interop.Word.WdColor, ByVal FontSize As Integer, ByVal DocWordIn As Microsoft.Office.Interop.Word.Document, ByVal xColorGood As PdfSharp.Drawing.XSolidBrush, ByVal xColorNeutral As PdfSharp.Drawing.XSolidBrush, ByVal xColorBad As PdfSharp.Drawing.XSolidBrush)

        ' Becomes True only when the filter below leaves at least one row visible. The Word branch
        ' uses it to decide whether to write the patient and group header rows, so with an empty
        ' GrpName it stays False and no header is written.
        Dim FirstTimeCome As Boolean = False

        'Index Zeile
        Dim IndexRow_Str As String = "GRP"

        ' The row count is taken once and reused by every loop below, including the size of the
        ' category array. Rows(0) on the next line requires the grid to hold at least one row.
        Dim RowCount As Integer = DataGridViewEpicrise.Rows.Count

        'Выбор Патмента
        DataGridViewEpicrise.Rows(0).Selected = True


        ' An empty or Nothing group name skips filtering, so all rows keep their current
        ' visibility. In VB, comparing a String with Nothing treats Nothing as empty text, so both
        ' tests reject the same values.
        If GrpName <> "" And GrpName <> Nothing Then

            For iRow As Integer = 0 To RowCount - 1

                ' A row stays visible only when three things hold: its GRP text starts with
                ' GrpName ignoring case (IndexOf must return 0, not merely find it), its Date
                ' equals the chosen date text, and its dispersion does not exceed the value shown
                ' in LabelDisp. For example, GrpName "veg" keeps GRP "Vegetables" but hides "Root
                ' veg".
                If CStr(DataGridViewEpicrise.Item(IndexRow_Str, iRow).Value).ToLower.IndexOf(GrpName.ToLower) = 0 And _
                ComboBoxDate.Text = DataGridViewEpicrise.Item("Date", iRow).Value And _
                DataGridViewEpicrise.Item("Disperison", iRow).Value <= LabelDisp.Text Then
                    DataGridViewEpicrise.Rows(iRow).Visible = True
                    FirstTimeCome = True
                Else
                    ' Hidden rows drop out of every later step, because each later loop also tests
                    ' Visible. The last loop of the method makes them visible again.
                    DataGridViewEpicrise.Rows(iRow).Visible = False
                End If

            Next

        End If

        'Sortiert nach dispersion
        DataGridViewEpicrise.Sort(Me.DataGridViewEpicrise.Columns.Item("Disperison"), System.ComponentModel.ListSortDirection.Ascending)

        'для того чтобы делать перенос строк и грамотно разделять слова
        Dim MassSubStr(RowCount - 1) As String
        ' Builds one category string per grid row from the Name column. The array is indexed like
        ' the grid, and rows outside the group end up with an empty string.
        For i As Integer = 0 To RowCount - 1
            ' Here the group must equal GRP exactly, unlike the prefix match above. So a row kept
            ' visible by a longer GRP, such as "Vegetables" for "veg", contributes no category.
            If DataGridViewEpicrise.Item("GRP", i).Value = GrpName And DataGridViewEpicrise.Rows(i).Visible = True Then

                MassSubStr(i) = DataGridViewEpicrise.Item("Name", i).Value
            End If

            ' Copies the name, then rebuilds MassSubStr(i) from the end of that copy backwards, so
            ' only the text after the last " -" separator survives.
            Dim PerenosStrok As String = MassSubStr(i)
            ' Starts at the last character index. For an empty or missing name Len gives 0, the
            ' index becomes -1 and the While loop never runs, leaving an empty string.
            Dim ObchegoKolvoDannih As Integer = Len(PerenosStrok) - 1
            MassSubStr(i) = ""

            While ObchegoKolvoDannih > 0
                Try
                    ' Stops at a hyphen preceded by a space. Trace for "Apple - Fruit": characters
                    ' are prepended from index 12 down to index 7, giving " Fruit"; at index 6 the
                    ' "-" with a space at index 5 ends the scan. The loop stops before index 0, so
                    ' the first character is never read.
                    If PerenosStrok(ObchegoKolvoDannih) = "-" And PerenosStrok(ObchegoKolvoDannih - 1) = " " Then
                        ' Setting the index to 0 ends the While, since the decrement below then
                        ' drives it to -1.
                        ObchegoKolvoDannih = 0
                    Else
                        MassSubStr(i) = PerenosStrok(ObchegoKolvoDannih) & MassSubStr(i)
                    End If
                    ObchegoKolvoDannih = ObchegoKolvoDannih - 1
                Catch ex As Exception
                    ' Any indexing failure ends the scan and keeps whatever suffix was collected
                    ' so far.
                    ObchegoKolvoDannih = 0
                End Try
            End While
        Next

        ' Drops the first character of each collected suffix, which is the space that followed the
        ' separator, so " Fruit" becomes "Fruit".
        For i As Integer = 0 To RowCount - 1
            ' Empty strings compare equal to Nothing in VB, so rows that collected nothing are
            ' skipped here.
            If MassSubStr(i) <> Nothing Then
                Dim MasStroka As String = MassSubStr(i)
                Dim Massstroka1 As String = ""
                For jj As Integer = 0 To Len(MasStroka) - 1
                    ' Every character except index 0 is appended in order. A one-character string
                    ' therefore becomes empty.
                    If jj <> 0 Then
                        Massstroka1 = Massstroka1 + MasStroka(jj)
                    End If
                Next
                MassSubStr(i) = Massstroka1
            End If
        Next

        'удаляем все одинаковые элементы
        For i As Integer = 0 To RowCount - 1
            ' Blanks every later duplicate of entry i so that each category appears once.
            ' Duplicates of the empty string are blanked too, leaving a single empty entry.
            For j As Integer = i + 1 To RowCount - 1
                If MassSubStr(i) = MassSubStr(j) Then
                    MassSubStr(j) = Nothing
                End If
            Next
        Next

        ' Ordered list of distinct categories, which drives the grouping of items in the Word
        ' table. Its keys are the counter values as text, starting at "0".
        Dim IndexCommitCollect As New Collection
        Dim CounterCollection As Integer = 0
        ' Sorting puts Nothing entries first and the categories in ascending text order. That
        ' order becomes the order of the subheadings in the document.
        Array.Sort(MassSubStr)


        ' These hold the array indexes of the two resource strings as Objects, so that Nothing can
        ' mean "not found".
        Dim NahSpice As Object = Nothing
        Dim NahSpices As Object = Nothing

        ' Finds where the SPICE and SPICES resource strings landed after sorting. Only when both
        ' occur are their positions swapped, so their relative order differs from plain text
        ' order; with just one present the sorted order stands.
        For sir As Integer = 0 To RowCount - 1
            If (MassSubStr(sir) = My.Resources.MyStrings.SPICE) Then
                NahSpice = sir
            End If
            If (MassSubStr(sir) = My.Resources.MyStrings.SPICES) Then
                NahSpices = sir
            End If
        Next

        If NahSpice IsNot Nothing And NahSpices IsNot Nothing Then
            Dim snd As String = MassSubStr(NahSpice)
            MassSubStr(NahSpice) = MassSubStr(NahSpices)
            MassSubStr(NahSpices) = snd
        End If


        ' Copies only non-empty categories into the collection. The "<> Nothing" test is False for
        ' empty strings, so the one remaining empty entry is also left out.
        For SortCount As Integer = 0 To RowCount - 1
            If MassSubStr(SortCount) <> Nothing Then
                IndexCommitCollect.Add(MassSubStr(SortCount), CounterCollection)
                CounterCollection = CounterCollection + 1
            End If
        Next


        ' Counters start at 1 and serve as string keys for each band's parallel Names,
        ' Descriptions and Notes collections. For every row a band receives, all three of its
        ' collections get an entry together, so position i refers to the same grid row in all
        ' three.
        Dim NeumGood As Integer = 1
        Dim NeumNeutral As Integer = 1
        Dim NeumBadly As Integer = 1
        Dim Collection_GoodNames As New Collection
        Dim Collection_NeutralNames As New Collection
        Dim Collection_BadlyNames As New Collection
        Dim Collection_GoodDescriptions As New Collection
        Dim Collection_NeutralDescription As New Collection
        Dim Collection_BadlyDescriptions As New Collection
        Dim Collection_GoodNotes As New Collection
        Dim Collection_NeutralNotes As New Collection
        Dim Collection_BadlyNotes As New Collection

        ' When the FoodlistColors setting is missing or "False", the thresholds come from SDGood
        ' and SDNorm. Otherwise they are read from the user-settings key, with the same two values
        ' as fallbacks.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "FoodlistColors", "False") = "False" Then
            MainForm.GlobalMinFood = SDGood
            MainForm.GlobalMaxFood = SDNorm
        Else
            Dim Combo_ColorsMinNorn = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", Nothing)
            Dim Combo_ColorsMaxNorn = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", Nothing)
            Try
                ' If the stored maximum is a single space or the minimum is empty, the defaults
                ' are written back so the reads below find values. Any failure while writing is
                ' ignored.
                If Combo_ColorsMaxNorn = " " Or Combo_ColorsMinNorn = "" Then
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", SDGood)
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", SDNorm)
                End If
            Catch ex As Exception

            End Try
            Try
                ' Re-reads both thresholds. A read or conversion failure sets both back to SDGood
                ' and SDNorm.
                MainForm.GlobalMinFood = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMinNorn", SDGood)
                MainForm.GlobalMaxFood = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "TextBoxMaxNorn", SDNorm)
            Catch ex As Exception
                MainForm.GlobalMinFood = SDGood
                MainForm.GlobalMaxFood = SDNorm
            End Try
        End If


        ' Sorts each visible row of exactly this group into a band by dispersion. With
        ' GlobalMinFood 1 and GlobalMaxFood 3, a dispersion of 0.5 is good, 1 or 2.9 is neutral,
        ' and 3 or higher is bad. As long as GlobalMinFood does not exceed GlobalMaxFood, each row
        ' lands in exactly one band.
        For Sort1 As Integer = 0 To RowCount - 1

            If DataGridViewEpicrise.Rows(Sort1).Visible = True And GrpName = DataGridViewEpicrise.Item("GRP", Sort1).Value Then

                Dim xDisp = DataGridViewEpicrise.Item("Disperison", Sort1).Value
                ' Good band. The entry text is the dispersion, two spaces, a hyphen, two spaces,
                ' then the grid name, e.g. "0.5  -  Apple - Fruit". The category is later matched
                ' inside this text.
                If xDisp < MainForm.GlobalMinFood Then
                    ' Only rows whose Description flag is True carry their description text. The
                    ' others store Nothing, which later concatenates as empty text.
                    If DataGridViewEpicrise.Item("Description", Sort1).Value = True Then
                        Collection_GoodNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumGood))
                        Try
                            Collection_GoodDescriptions.Add(DataGridViewEpicrise.Item("Description_Text", Sort1).Value, CStr(NeumGood))
                        Catch ex As Exception
                            ' A failed read stores Nothing under the same key, so the three
                            ' collections stay the same length.
                            Collection_GoodDescriptions.Add(Nothing, CStr(NeumGood))
                        End Try
                        Try
                            Collection_GoodNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumGood))
                        Catch ex As Exception
                            Collection_GoodNotes.Add(Nothing, CStr(NeumGood))
                        End Try

                        NeumGood = NeumGood + 1
                    Else
                        Collection_GoodNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumGood))
                        ' Without the Description flag the description slot gets Nothing directly,
                        ' while the notes are still read.
                        Collection_GoodDescriptions.Add(Nothing, CStr(NeumGood))
                        Try
                            Collection_GoodNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumGood))
                        Catch ex As Exception
                            Collection_GoodNotes.Add(Nothing, CStr(NeumGood))
                        End Try
                        NeumGood = NeumGood + 1
                    End If
                End If

                ' Neutral band: same layout as the good band, for dispersion from GlobalMinFood up
                ' to but not including GlobalMaxFood.
                If xDisp >= MainForm.GlobalMinFood And xDisp < MainForm.GlobalMaxFood Then
                    If DataGridViewEpicrise.Item("Description", Sort1).Value = True Then
                        Collection_NeutralNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumNeutral))
                        Try
                            Collection_NeutralDescription.Add(DataGridViewEpicrise.Item("Description_Text", Sort1).Value, CStr(NeumNeutral))
                        Catch ex As Exception
                            Collection_NeutralDescription.Add(Nothing, CStr(NeumNeutral))
                        End Try
                        Try
                            Collection_NeutralNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumNeutral))
                        Catch ex As Exception
                            Collection_NeutralNotes.Add(Nothing, CStr(NeumNeutral))
                        End Try
                        NeumNeutral = NeumNeutral + 1
                    Else
                        Collection_NeutralNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumNeutral))
                        Collection_NeutralDescription.Add(Nothing, CStr(NeumNeutral))
                        Try
                            Collection_NeutralNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumNeutral))
                        Catch ex As Exception
                            Collection_NeutralNotes.Add(Nothing, CStr(NeumNeutral))
                        End Try
                        NeumNeutral = NeumNeutral + 1
                    End If
                End If

                ' Bad band: dispersion at or above GlobalMaxFood, same layout as above.
                If xDisp >= MainForm.GlobalMaxFood Then
                    If DataGridViewEpicrise.Item("Description", Sort1).Value = True Then
                        Collection_BadlyNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumBadly))
                        Try
                            Collection_BadlyDescriptions.Add(DataGridViewEpicrise.Item("Description_Text", Sort1).Value, CStr(NeumBadly))
                        Catch ex As Exception
                            Collection_BadlyDescriptions.Add(Nothing, CStr(NeumBadly))
                        End Try
                        Try
                            Collection_BadlyNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumBadly))
                        Catch ex As Exception
                            Collection_BadlyNotes.Add(Nothing, CStr(NeumBadly))
                        End Try
                        NeumBadly = NeumBadly + 1
                    Else
                        Collection_BadlyNames.Add(DataGridViewEpicrise.Item("Disperison", Sort1).Value & "  -  " & DataGridViewEpicrise.Item("Name", Sort1).Value, CStr(NeumBadly))
                        Collection_BadlyDescriptions.Add(Nothing, CStr(NeumBadly))
                        Try
                            Collection_BadlyNotes.Add(DataGridViewEpicrise.Item("Notes", Sort1).Value, CStr(NeumBadly))
                        Catch ex As Exception
                            Collection_BadlyNotes.Add(Nothing, CStr(NeumBadly))
                        End Try
                        NeumBadly = NeumBadly + 1
                    End If
                End If

            End If

        Next


        ' The progress bar is sized to the total number of band entries, minus 2 when there are at
        ' least two. The writes below raise Value only while it stays within Maximum, so the last
        ' entries leave it at the cap; for example, 7 entries give Maximum 5 and Value stops at 5.
        ProgressBarWork.Maximum = 0

        ProgressBarWork.Maximum = ProgressBarWork.Maximum + Collection_GoodNames.Count + Collection_NeutralNames.Count + Collection_BadlyNames.Count
        If ProgressBarWork.Maximum >= 2 Then
            ProgressBarWork.Maximum = ProgressBarWork.Maximum - 2
        End If
        ' Everything up to here only filtered and classified. The document is written only when
        ' the main form runs in WORD mode; in any other mode the method goes straight to restoring
        ' the grid rows.
        If MainForm.WorkModus = "WORD" Then
            ' Moves the Word application's selection with EndOf. Later calls of it are wrapped in
            ' Try so a failure there does not stop the export.
            DocWordIn.Application.Selection.EndOf()
            ' Writes the patient name and chosen date in one row, then the group name as a dark
            ' green bold heading in the next row. LabelGroup shows the same group on the form.
            If FirstTimeCome = True Then
                MyTableWord.Rows.Add()
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = ActivePacient
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 2).Range.Text = My.Resources.MyStrings.AuswahlDatum_InWord & ComboBoxDate.Text
                MyTableWord.Rows.Add()
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = GrpName
                LabelGroup.Text = GrpName
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Color = Microsoft.Office.Interop.Word.WdColor.wdColorDarkGreen
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 11
                ' In Word interop, -1 means True for Font.Bold, and 0 means False, as used for
                ' neutral and bad items below.
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                Try
                    DocWordIn.Application.Selection.EndOf()
                Catch ex As Exception

                End Try
            End If

            Dim BoolFirstTimeCome As Boolean = False
            ' Stolbec is the column cursor shared by all three bands. Items fill column 1, then
            ' column 2, after which a new row is added and the cursor returns to 1.
            Stolbec = 1
            Dim KeyColor As Microsoft.Office.Interop.Word.WdColor = ColorForGood
            ' The band heading is written only when the band has entries. Its borders are made
            ' visible but painted white, so the heading shows no frame, while the neighbouring
            ' cell in column 2 gets a black bottom line.
            If Collection_GoodNames.Count > 0 Then
                MyTableWord.Rows.Add()
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = My.Resources.MyStrings.Geeignet_Text
                ' KeyColor carries the caller's band color to the heading and to every item of the
                ' band.
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Color = KeyColor
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 11
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 2).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorBlack


                ' A fresh row follows the heading so the first category subheading has an empty
                ' row to land in.
                MyTableWord.Rows.Add()
                Try
                    DocWordIn.Application.Selection.EndOf()
                Catch ex As Exception

                End Try

            End If

            ' For each category in order, every good entry whose text contains it is written and
            ' removed. An entry therefore appears only under the first category that matches it,
            ' and the progress advances once per entry.
            For k = 1 To IndexCommitCollect.Count
RestartGoodSearch:
                ' A For loop's upper bound is fixed when the loop starts, so after each removal
                ' the code jumps back to the label to begin a new loop over the shrunken
                ' collection; the i = 1 set before the jump is overwritten by the loop start. Any
                ' exception inside an iteration is swallowed, and the scan moves on to the next i.
                For i As Integer = 1 To Collection_GoodNames.Count
                    Try
                        Dim ColIndex_Spice As String = IndexCommitCollect.Item(k)
                        Dim ColIndex_Description As String = ""
                        Try
                            ' An index that no longer exists yields empty text, which then matches
                            ' no category.
                            ColIndex_Description = Collection_GoodNames.Item(i)
                        Catch ex As Exception
                            ColIndex_Description = ""
                        End Try
                        ' A case-insensitive substring test against the whole entry, including the
                        ' dispersion prefix and the item name, not only the category suffix.
                        If ColIndex_Description.ToLower.IndexOf(ColIndex_Spice.ToLower) <> -1 Then

                            ' The subheading for a category is written once, before its first
                            ' matching entry.
                            If BoolFirstTimeCome = False Then
                                ' A Word cell's text ends with a two-character end-of-cell mark,
                                ' so a length above 2 means the addressed cell already holds text
                                ' and a new row is added first. This happens when the previous
                                ' category left a half-filled row.
                                If Len(MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text) > 2 Then
                                    MyTableWord.Rows.Add()
                                End If


                                ' The subheading text is the category itself, bold at size 10 with
                                ' a gray frame and light yellow shading, unlike the white-framed
                                ' band headings.
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = IndexCommitCollect.Item(k)
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 10
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorLightYellow

                                ' Entries start on the row after the subheading.
                                MyTableWord.Rows.Add()
                                Try
                                    DocWordIn.Application.Selection.EndOf()
                                Catch ex As Exception

                                End Try

                                'Первый пошел
                                BoolFirstTimeCome = True
                            End If

                            'вставка только имя и параметр, вставка на кроме другой страчки
                            ColIndex_Description = Replace(ColIndex_Description, " - " & ColIndex_Spice, "")
                            ' The entry has already had " - category" removed. For example, "0.5
                            ' -  Apple - Fruit" with category "Fruit" becomes "0.5  -  Apple", and
                            ' the double-spaced separator after the dispersion is untouched.
                            ' Replace compares case-sensitively, so when the casing differs from
                            ' the category the suffix stays.
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorWhite

                            ' Nothing, stored for rows without a description, is not DBNull, so
                            ' such rows also take this branch and the description adds nothing
                            ' after the five spaces. Only a DBNull description uses the shorter
                            ' text.
                            If Not (IsDBNull(Collection_GoodDescriptions.Item(i)) = True) Then
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                ' The cell text is the trimmed entry, two spaces, the notes, five
                                ' spaces and the description.
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & "  " & Collection_GoodNotes.Item(i) & "     " & Collection_GoodDescriptions.Item(i)
                            Else
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & "  " & Collection_GoodNotes.Item(i)
                            End If


                            'Текст в нужную статусную строку
                            Labelinfo.Text = My.Resources.MyStrings.TransferData_Text & ProgressBarWork.Value & "/" & ProgressBarWork.Maximum
                            ' The status labels show progress as Value/Maximum and the entry being
                            ' written.
                            LabelName.Text = ColIndex_Description

                            'Цвет текста
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Color = KeyColor
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Size = FontSize
                            ' Good entries are bold; neutral and bad entries below are not.
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Bold = -1

                            Try
                                DocWordIn.Application.Selection.EndOf()
                            Catch ex As Exception

                            End Try
                            'Key for grenzwert от 3 не идет в таблицу, а идет строкой внизу
                            Stolbec = Stolbec + 1
                            ' Two entries per row: once column 2 is filled, a row is added and the
                            ' cursor returns to column 1.
                            If Stolbec > 2 Then
                                MyTableWord.Rows.Add()
                                Stolbec = 1
                            End If

                            ' Removing at the same position from all three collections keeps them
                            ' aligned for the next scan.
                            Collection_GoodNames.Remove(i)
                            Collection_GoodDescriptions.Remove(i)
                            Collection_GoodNotes.Remove(i)

                            i = 1
                            GoTo RestartGoodSearch
                        End If
                    Catch ex As Exception

                    End Try
                Next
                ' Resets the subheading flag and the column cursor for the next category. A
                ' half-filled row is caught by the cell-length test before the next subheading.
                BoolFirstTimeCome = False
                Stolbec = 1
            Next

            'призводит перечисление самой таблицы (значения)


            BoolFirstTimeCome = False
            ' The neutral band repeats the good-band steps with its own color, collections and
            ' heading text. Its heading leaves the top border color unchanged.
            Stolbec = 1
            KeyColor = ColorForNeutral
            If Collection_NeutralNames.Count > 0 Then
                MyTableWord.Rows.Add()
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = My.Resources.MyStrings.Neutral_Text
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Color = KeyColor
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 11
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Rows.Add()
                Try
                    DocWordIn.Application.Selection.EndOf()
                Catch ex As Exception

                End Try


            End If
            ' Same restart scan as for good entries; each entry is written once, under the first
            ' matching category.
            For k = 1 To IndexCommitCollect.Count
RestartNeutralSearch:
                For i As Integer = 1 To Collection_NeutralNames.Count
                    Try
                        Dim ColIndex_Spice As String = IndexCommitCollect.Item(k)
                        Dim ColIndex_Description As String = ""
                        Try
                            ColIndex_Description = Collection_NeutralNames.Item(i)
                        Catch ex As Exception
                            ColIndex_Description = ""
                        End Try
                        If ColIndex_Description.ToLower.IndexOf(ColIndex_Spice.ToLower) <> -1 Then

                            If BoolFirstTimeCome = False Then

                                If Len(MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text) > 2 Then
                                    MyTableWord.Rows.Add()
                                End If

                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = IndexCommitCollect.Item(k)
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 10
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorLightYellow
                                MyTableWord.Rows.Add()
                                Try
                                    DocWordIn.Application.Selection.EndOf()
                                Catch ex As Exception

                                End Try

                                'Первый пошел
                                BoolFirstTimeCome = True
                            End If

                            ' Strips " - category" as above. Neutral and bad cells use a single
                            ' space before the notes, unlike the two spaces used for good entries.
                            ColIndex_Description = Replace(ColIndex_Description, " - " & ColIndex_Spice, "")
                            If Not (IsDBNull(Collection_NeutralDescription.Item(i)) = True) Then
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & " " & Collection_NeutralNotes.Item(i) & "     " & Collection_NeutralDescription.Item(i)
                            Else
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & " " & Collection_NeutralNotes.Item(i)
                            End If

                            'Текст в нужную статусную строку
                            Labelinfo.Text = My.Resources.MyStrings.TransferData_Text & ProgressBarWork.Value & "/" & ProgressBarWork.Maximum
                            LabelName.Text = ColIndex_Description

                            'Цвет текста
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Color = KeyColor
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Size = FontSize
                            ' Neutral entries are plain weight with a gray frame on white, like
                            ' bad entries.
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Bold = 0
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorWhite

                            Try
                                DocWordIn.Application.Selection.EndOf()
                            Catch ex As Exception

                            End Try

                            ' Advances the column cursor as for good entries.
                            Stolbec = Stolbec + 1
                            If Stolbec > 2 Then
                                MyTableWord.Rows.Add()
                                Stolbec = 1
                            End If
                            Collection_NeutralNames.Remove(i)
                            Collection_NeutralDescription.Remove(i)
                            Collection_NeutralNotes.Remove(i)
                            i = 1
                            GoTo RestartNeutralSearch
                        End If
                    Catch ex As Exception

                    End Try
                Next
                BoolFirstTimeCome = False
                Stolbec = 1
            Next

            BoolFirstTimeCome = False
            Stolbec = 1
            ' The bad band follows the same pattern, with ColorForBadly and its own heading text.
            KeyColor = ColorForBadly
            If Collection_BadlyNames.Count > 0 Then
                MyTableWord.Rows.Add()
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = My.Resources.MyStrings.Ungeeignet_text
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Color = KeyColor
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 11
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite
                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorWhite

                MyTableWord.Rows.Add()
                Try
                    DocWordIn.Application.Selection.EndOf()
                Catch ex As Exception

                End Try
            End If

            ' Same restart scan as the other bands.
            For k = 1 To IndexCommitCollect.Count
RestartBadlySearch:
                For i As Integer = 1 To Collection_BadlyNames.Count
                    Try
                        Dim ColIndex_Spice As String = IndexCommitCollect.Item(k)
                        Dim ColIndex_Description As String = ""
                        Try
                            ColIndex_Description = Collection_BadlyNames.Item(i)
                        Catch ex As Exception
                            ColIndex_Description = ""
                        End Try

                        If ColIndex_Description.ToLower.IndexOf(ColIndex_Spice.ToLower) <> -1 Then
                            If BoolFirstTimeCome = False Then
                                If Len(MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text) > 2 Then
                                    MyTableWord.Rows.Add()
                                End If


                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Text = IndexCommitCollect.Item(k)
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Size = 10
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Range.Font.Bold = -1
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, 1).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorLightYellow

                                MyTableWord.Rows.Add()
                                Try
                                    DocWordIn.Application.Selection.EndOf()
                                Catch ex As Exception

                                End Try

                                'Первый пошел
                                BoolFirstTimeCome = True
                            End If

                            ' Same suffix removal as in the other bands.
                            ColIndex_Description = Replace(ColIndex_Description, " - " & ColIndex_Spice, "")

                            If Not (IsDBNull(Collection_BadlyDescriptions.Item(i)) = True) Then
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & " " & Collection_BadlyNotes.Item(i) & "     " & Collection_BadlyDescriptions.Item(i)
                            Else
                                If ProgressBarWork.Maximum >= ProgressBarWork.Value + 1 Then
                                    ProgressBarWork.Value = ProgressBarWork.Value + 1
                                End If
                                MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Text = ColIndex_Description & " " & Collection_BadlyNotes.Item(i)
                            End If

                            'Текст в нужную статусную строку
                            Labelinfo.Text = My.Resources.MyStrings.TransferData_Text & ProgressBarWork.Value & "/" & ProgressBarWork.Maximum
                            LabelName.Text = ColIndex_Description

                            'Цвет текста
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Color = KeyColor
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Size = FontSize
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Range.Font.Bold = 0
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Visible = True
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderBottom).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderTop).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderRight).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Borders(Word.WdBorderType.wdBorderLeft).Color = Microsoft.Office.Interop.Word.WdColor.wdColorGray70
                            MyTableWord.Cell(MyTableWord.Range.Cells.Count - 1, Stolbec).Shading.BackgroundPatternColor = Microsoft.Office.Interop.Word.WdColor.wdColorWhite

                            Try
                                DocWordIn.Application.Selection.EndOf()
                            Catch ex As Exception

                            End Try
                            Stolbec = Stolbec + 1
                            If Stolbec > 2 Then
                                MyTableWord.Rows.Add()
                                Stolbec = 1
                            End If

                            ' Removal from all three collections together keeps position i
                            ' aligned.
                            Collection_BadlyNames.Remove(i)
                            Collection_BadlyDescriptions.Remove(i)
                            Collection_BadlyNotes.Remove(i)
                            i = 1
                            GoTo RestartBadlySearch
                        End If
                    Catch ex As Exception

                    End Try
                Next
                BoolFirstTimeCome = False
                Stolbec = 1
            Next
            ' Leaves the shared flag and the column cursor at their starting values when the
            ' method returns.
            BoolFirstTimeCome = False
            Stolbec = 1
        End If

        ' Makes every row visible again, undoing the filter at the start, whatever the mode. The
        ' sort by dispersion is not undone.
        For i As Integer = 0 To RowCount - 1
            DataGridViewEpicrise.Rows(i).Visible = True
        Next

    End Sub

End Class
