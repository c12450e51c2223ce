' Filters the patient and epicrisis grids, and deletes a patient's epicrisis entries for one date
' from a Firebird database. Text typed in the two search boxes is matched without regard to case
' against fixed grid columns. CheckBoxSerch switches between prefix and substring matching.
' Epicrisis rows are also limited by the dates checked in FormDataSelect.CheckedListBoxDate, read
' through DateListChek, and ChekTabel adds a dispersion ceiling taken from LabelDisp. Patient
' selection, the delete and the reload all act on the patient held in MainForm.SelectedPatient_ID,
' and TakeAlredySelectedPacient is called after a delete to refill the grid.
Imports FirebirdSql.Data.FirebirdClient
Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke, so each edit rescans every row of the patient grid.
    ''' </summary>
    Private Sub TextBoxSearh_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearh.TextChanged
        Serching_Table_Pacients()
    End Sub

    ''' <summary>
    ''' Lowers both the cell text and the search text before IndexOf. With CheckBoxSerch checked a
    ''' row is kept only when a column starts with the text (IndexOf = 0); otherwise any occurrence
    ''' is enough (IndexOf &lt;&gt; -1). Example: searching "mu" against "Muller" gives 0 and shows
    ''' the row in both modes. Against "Hamuller" it gives 2, which shows the row only in substring
    ''' mode.
    ''' </summary>
    Sub Serching_Table_Pacients()

        ' With an empty box every row is shown again and every selection is cleared. Binding is
        ' not suspended on this path.
        If TextBoxSearh.Text = "" Then

            For i As Integer = 0 To DataGridViewPacients.Rows.Count - 1
                DataGridViewPacients.Rows(i).Visible = True
                DataGridViewPacients.Rows(i).Selected = False
            Next

        Else
            ' These are grid column positions: the search reads columns 1 to 4.
            Dim ColumnName As Integer = 1
            Dim ColumnFirstName As Integer = 2
            Dim ColumnPatName As Integer = 3
            Dim ColumnBirthDate As Integer = 4


            Dim searchs As String = TextBoxSearh.Text

            Dim count_Rows As Integer
            count_Rows = DataGridViewPacients.Rows.Count

            Dim LenghtSearchText As Integer
            LenghtSearchText = Len(searchs)


            ' DataSource is taken as a DataTable. Suspending its CurrencyManager is what lets the
            ' grid hide rows, because a DataGridView refuses to hide the row that is current in
            ' the bound manager. Every path that suspends here reaches the ResumeBinding below the
            ' loop.
            Dim source As DataTable
            source = DataGridViewPacients.DataSource
            Dim cm As CurrencyManager
            cm = DataGridViewPacients.BindingContext(source)
            cm.SuspendBinding()


            ' An empty string compares equal to Nothing in Visual Basic, and the empty case was
            ' handled above, so this test is always true at this point.
            If searchs <> Nothing Then

                DataGridViewPacients.Visible = True

                ' Hides every row first, and the loop below then sets each row again, so a row's
                ' final visibility comes only from its own match.
                For k = 0 To count_Rows - 1
                    DataGridViewPacients.Rows(k).Visible = False
                Next


                For k = 0 To count_Rows - 1

                    Dim NameText As String

                    ' DBNull cells become "", so they never match a non-empty search. Other values
                    ' are turned into text by Visual Basic's implicit conversion, so the birth
                    ' date is matched against its formatted text.
                    If IsDBNull(DataGridViewPacients.Item(ColumnName, k).Value) Then
                        NameText = ""
                    Else
                        NameText = DataGridViewPacients.Item(ColumnName, k).Value
                    End If

                    Dim FirstNameText As String
                    If IsDBNull(DataGridViewPacients.Item(ColumnFirstName, k).Value) Then
                        FirstNameText = ""
                    Else
                        FirstNameText = DataGridViewPacients.Item(ColumnFirstName, k).Value
                    End If
                    Dim PatNameText As String
                    If IsDBNull(DataGridViewPacients.Item(ColumnPatName, k).Value) Then
                        PatNameText = ""
                    Else
                        PatNameText = DataGridViewPacients.Item(ColumnPatName, k).Value
                    End If

                    Dim BirthDateText As String
                    If IsDBNull(DataGridViewPacients.Item(ColumnBirthDate, k).Value) Then
                        BirthDateText = ""
                    Else
                        BirthDateText = DataGridViewPacients.Item(ColumnBirthDate, k).Value
                    End If


                    Dim NameFound As Integer = NameText.ToLower().IndexOf(searchs.ToLower())
                    Dim FirstNameFound As Integer = FirstNameText.ToLower().IndexOf(searchs.ToLower())
                    Dim PatNameFound As Integer = PatNameText.ToLower().IndexOf(searchs.ToLower())
                    Dim BirthDateFound As Integer = BirthDateText.ToLower().IndexOf(searchs.ToLower())

                    ' Or evaluates all four results, so a match in any one of the columns shows
                    ' the row.
                    If CheckBoxSerch.Checked = True Then
                        If NameFound = 0 Or FirstNameFound = 0 Or PatNameFound = 0 Or BirthDateFound = 0 Then
                            DataGridViewPacients.Rows(k).Visible = True
                        Else
                            DataGridViewPacients.Rows(k).Visible = False
                        End If
                    Else

                        If NameFound <> -1 Or FirstNameFound <> -1 Or PatNameFound <> -1 Or BirthDateFound <> -1 Then
                            DataGridViewPacients.Rows(k).Visible = True
                        Else
                            DataGridViewPacients.Rows(k).Visible = False

                        End If

                    End If

                Next


            End If

            cm.ResumeBinding()

        End If
    End Sub


    ''' <summary>
    ''' Only in WORD mode, and only for a click in column index 5, this flips the Description cell
    ''' of the current row between True and False. It uses CurrentRow, not e.RowIndex. Any
    ''' exception, for instance when there is no current row, is swallowed, and the click then does
    ''' nothing.
    ''' </summary>
    Private Sub DataGridViewEpicrise_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewEpicrise.CellClick
        Try
            If MainForm.WorkModus = "WORD" Then

                If e.ColumnIndex = 5 Then

                    If DataGridViewEpicrise.Item("Description", DataGridViewEpicrise.CurrentRow.Index).Value = False Then
                        DataGridViewEpicrise.Item("Description", DataGridViewEpicrise.CurrentRow.Index).Value = True
                    Else
                        DataGridViewEpicrise.Item("Description", DataGridViewEpicrise.CurrentRow.Index).Value = False
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The resource placeholder text is skipped, so putting the prompt back into the box does not
    ''' filter the grid.
    ''' </summary>
    Private Sub TextBoxSearh1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearh1.TextChanged
        If TextBoxSearh1.Text <> My.Resources.MyStrings.SuchenSearch Then
            Serching_Table_Epicris()
        End If
    End Sub
    ''' <summary>
    ''' Clearing the placeholder sets Text to "", which fires TextChanged and runs the epicrisis
    ''' search on the empty-text branch.
    ''' </summary>
    Private Sub TextBoxSearh1_MouseClick(sender As Object, e As EventArgs) Handles TextBoxSearh1.MouseClick
        If TextBoxSearh1.Text = My.Resources.MyStrings.SuchenSearch Then
            TextBoxSearh1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Matches the search text against grid columns 0, 1, 2 and 6, chosen by position, while the
    ''' date check reads the column named Date. Unlike the patient search, binding is not suspended
    ''' here.
    ''' </summary>
    Sub Serching_Table_Epicris()
        ' On empty text, visibility depends only on the checked date list, so the dispersion
        ' ceiling applied by ChekTabel is not applied again on this path.
        If TextBoxSearh1.Text = "" Then

            For i As Integer = 0 To DataGridViewEpicrise.Rows.Count - 1
                If DateListChek(DataGridViewEpicrise.Item("Date", i).Value) = True Then
                    DataGridViewEpicrise.Rows(i).Visible = True
                Else
                    DataGridViewEpicrise.Rows(i).Visible = False

                End If
            Next

        Else
            Dim ColumnGroup As Integer = 0
            Dim ColumnName As Integer = 1
            Dim ColumnDisperison As Integer = 2
            Dim ColumnDate As Integer = 6


            Dim searchs As String = TextBoxSearh1.Text

            Dim count_Rows As Integer
            count_Rows = DataGridViewEpicrise.Rows.Count

            Dim LenghtSearchText As Integer
            LenghtSearchText = Len(searchs)

            If searchs <> Nothing Then


                DataGridViewEpicrise.Visible = True

                For k = 0 To count_Rows - 1
                    DataGridViewEpicrise.Rows(k).Visible = False
                Next


                For k = 0 To count_Rows - 1


                    Dim GroupText As String

                    If IsDBNull(DataGridViewEpicrise.Item(ColumnGroup, k).Value) Then
                        GroupText = ""
                    Else
                        GroupText = DataGridViewEpicrise.Item(ColumnGroup, k).Value
                    End If

                    Dim NameText As String
                    If IsDBNull(DataGridViewEpicrise.Item(ColumnName, k).Value) Then
                        NameText = ""
                    Else
                        NameText = DataGridViewEpicrise.Item(ColumnName, k).Value
                    End If
                    Dim DisperisonText As String
                    If IsDBNull(DataGridViewEpicrise.Item(ColumnDisperison, k).Value) Then
                        DisperisonText = ""
                    Else
                        DisperisonText = DataGridViewEpicrise.Item(ColumnDisperison, k).Value
                    End If

                    Dim DateText As String
                    If IsDBNull(DataGridViewEpicrise.Item(ColumnDate, k).Value) Then
                        DateText = ""
                    Else
                        DateText = DataGridViewEpicrise.Item(ColumnDate, k).Value
                    End If


                    Dim GroupFound As Integer = GroupText.ToLower().IndexOf(searchs.ToLower())
                    Dim NameFound As Integer = NameText.ToLower().IndexOf(searchs.ToLower())
                    Dim DisperisonFound As Integer = DisperisonText.ToLower().IndexOf(searchs.ToLower())
                    Dim DateFound As Integer = DateText.ToLower().IndexOf(searchs.ToLower())

                    ' A row is shown only when the text matches and its Date value is also among
                    ' the checked dates. Failing either test hides it, in both prefix and
                    ' substring modes.
                    If CheckBoxSerch.Checked = True Then
                        If GroupFound = 0 Or NameFound = 0 Or DisperisonFound = 0 Or DateFound = 0 Then
                            If DateListChek(DataGridViewEpicrise.Item("Date", k).Value) = True Then
                                DataGridViewEpicrise.Rows(k).Visible = True
                            Else
                                DataGridViewEpicrise.Rows(k).Visible = False
                            End If
                        Else
                            DataGridViewEpicrise.Rows(k).Visible = False
                        End If
                    Else

                        If GroupFound <> -1 Or NameFound <> -1 Or DisperisonFound <> -1 Or DateFound <> -1 Then
                            If DateListChek(DataGridViewEpicrise.Item("Date", k).Value) = True Then
                                DataGridViewEpicrise.Rows(k).Visible = True
                            Else
                                DataGridViewEpicrise.Rows(k).Visible = False
                            End If
                        Else
                            DataGridViewEpicrise.Rows(k).Visible = False

                        End If

                    End If

                Next

            End If
        End If
    End Sub


    ''' <summary>
    ''' Sets Description on every row, hidden ones included, so select-all also ticks rows that are
    ''' filtered out.
    ''' </summary>
    Private Sub CheckBoxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSelectAll.CheckedChanged
        If CheckBoxSelectAll.Checked = True Then
            For i As Integer = 0 To DataGridViewEpicrise.Rows.Count - 1
                DataGridViewEpicrise.Item("Description", i).Value = True
            Next
        Else
            For i As Integer = 0 To DataGridViewEpicrise.Rows.Count - 1
                DataGridViewEpicrise.Item("Description", i).Value = False
            Next
        End If

    End Sub


    ''' <summary>
    ''' Filters by the single chosen date instead of the checked list, with the current label value
    ''' as the dispersion ceiling, and shows every matching row.
    ''' </summary>
    Private Sub ComboBoxDate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDate.SelectedIndexChanged
        ChekTabel(LabelDisp.Text, ComboBoxDate.Text, 0, True)
    End Sub
    Private Sub TrackBarDisp_Scroll(sender As Object, e As EventArgs) Handles TrackBarDisp.Scroll

        ' The label text is what ChekTabel receives as the ceiling. Passing Nothing as the date
        ' selects the checked-date-list branch.
        LabelDisp.Text = TrackBarDisp.Value
        ChekTabel(LabelDisp.Text, Nothing, 0, True)

        ' Writes the ceiling to the current user's registry under the value Disp each time the
        ' slider moves.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Disp", LabelDisp.Text)

    End Sub
    ''' <summary>
    ''' Returns True when DateForCheck equals any checked item of FormDataSelect.CheckedListBoxDate,
    ''' using a late-bound = comparison. With nothing checked it returns False, and the callers then
    ''' hide every epicrisis row.
    ''' </summary>
    Function DateListChek(DateForCheck)

        For i As Integer = 0 To FormDataSelect.CheckedListBoxDate.CheckedItems.Count - 1

            If FormDataSelect.CheckedListBoxDate.CheckedItems(i) = DateForCheck Then
                Return True
            End If

        Next
        Return False
    End Function
    ''' <summary>
    ''' Shows a row when its date passes and its Disperison is at most MinDisp. With TableMod False,
    ''' passing rows keep their current visibility and only failing rows are hidden. Each visible
    ''' row then switches on an export button: IDGROUP "23" or "58" enables product export, and any
    ''' other value enables med export. Example: with ceiling 3, a row with dispersion 5 is hidden.
    ''' A row with dispersion 2, a checked date and IDGROUP "58" enables only product export.
    ''' </summary>
    Sub ChekTabel(MinDisp, DateCh, Pgroup, TableMod)


        ' Both export buttons start disabled, so they end up enabled only when a visible row of
        ' the matching group remains after the loop.
        ButtonExportProduktEpicris.Enabled = False
        ButtonExportMedEpicris.Enabled = False

        ' Nothing, and also an empty date text because "" equals Nothing, selects the
        ' checked-date-list branch. Any other value is matched exactly against the Date column.
        If DateCh = Nothing Then
            For i As Integer = 0 To DataGridViewEpicrise.RowCount - 1

                If DateListChek(DataGridViewEpicrise.Item("Date", i).Value) = True And DataGridViewEpicrise.Item("Disperison", i).Value <= MinDisp Then
                    If TableMod = True Then
                        DataGridViewEpicrise.Rows(i).Visible = True
                    End If
                Else
                    DataGridViewEpicrise.Rows(i).Visible = False
                End If

                ' Reads Visible after the filter step, so when TableMod is False a row that was
                ' already hidden stays hidden and counts for neither button.
                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value = "23" Then
                    ButtonExportProduktEpicris.Enabled = True
                End If

                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value = "58" Then
                    ButtonExportProduktEpicris.Enabled = True
                End If

                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value <> "58" And DataGridViewEpicrise.Item("IDGROUP", i).Value <> "23" Then
                    ButtonExportMedEpicris.Enabled = True
                End If

            Next
        Else
            For i As Integer = 0 To DataGridViewEpicrise.RowCount - 1

                If DateCh = DataGridViewEpicrise.Item("Date", i).Value And DataGridViewEpicrise.Item("Disperison", i).Value <= MinDisp Then
                    If TableMod = True Then
                        DataGridViewEpicrise.Rows(i).Visible = True
                    End If
                Else
                    DataGridViewEpicrise.Rows(i).Visible = False
                End If

                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value = "23" Then
                    ButtonExportProduktEpicris.Enabled = True
                End If

                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value = "58" Then
                    ButtonExportProduktEpicris.Enabled = True
                End If

                If DataGridViewEpicrise.Rows(i).Visible = True And DataGridViewEpicrise.Item("IDGROUP", i).Value <> "58" And DataGridViewEpicrise.Item("IDGROUP", i).Value <> "23" Then
                    ButtonExportMedEpicris.Enabled = True
                End If


            Next

        End If
    End Sub

    Private Sub ButtonPatientenauswahl_Click(sender As Object, e As EventArgs) Handles ButtonPatientenauswahl.Click
        ' When MainForm.CheckFileProcess returns False, only a message is shown and nothing else
        ' changes.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
        Else
            ' When TempWordName differs from the default name, the form goes straight to patient
            ' selection. On the default name, MainForm.RefreshData is asked first and the flow
            ' goes on only when it does not return False. Both branches then repeat the same
            ' steps.
            If MainForm.TempWordName <> MainForm.DefaultTempWordName Then
                Me.Visible = False

                MainForm.PlayAudioFormGo()
                ' The form stays hidden while RegistrationCheck runs modally, so the selected
                ' patient read below is whatever that dialog left in MainForm.
                RegistrationCheck.ShowDialog()
                If MainForm.WorkModus <> "WORD" Then
                    CheckBoxSelectAll.Visible = False
                Else
                    CheckBoxSelectAll.Visible = True
                End If

                TopMost = False


                ' Both values must be set, and an empty string counts as Nothing. With a patient
                ' the epicrisis panel starts at x=3 and the patient list is hidden. Otherwise the
                ' panel starts at x=365 and is 546 narrower. Example: a form 1200 wide gives 1017
                ' or 654.
                If MainForm.SelectedPatient_ID <> Nothing And MainForm.SelectedPatient_Name_LastName_Date <> Nothing Then
                    PanelEpic.Location = New System.Drawing.Point(3, 7)
                    PanelEpic.Width = Me.Width - 186 + 3
                    PanelPacient.Visible = False
                    TakeAlredySelectedPacient(MainForm.SelectedPatient_ID, MainForm.SelectedPatient_Name_LastName_Date)
                Else
                    PanelEpic.Location = New System.Drawing.Point(365, 7)
                    PanelEpic.Width = Me.Width - 546
                    PanelPacient.Visible = True
                End If
                Me.Visible = True
            Else
                If MainForm.RefreshData(My.Resources.MyStrings.ReportSpeichernBeforeClose1 & vbNewLine & My.Resources.MyStrings.ReportSpeichernBeforeClose2, My.Resources.MyStrings.ReportSpeichernBeforeClose, True) <> False Then
                    Me.Visible = False

                    MainForm.PlayAudioFormGo()
                    RegistrationCheck.ShowDialog()
                    If MainForm.WorkModus <> "WORD" Then
                        CheckBoxSelectAll.Visible = False
                    Else
                        CheckBoxSelectAll.Visible = True
                    End If

                    TopMost = False


                    If MainForm.SelectedPatient_ID <> Nothing And MainForm.SelectedPatient_Name_LastName_Date <> Nothing Then
                        PanelEpic.Location = New System.Drawing.Point(3, 7)
                        PanelEpic.Width = Me.Width - 186 + 3
                        PanelPacient.Visible = False
                        TakeAlredySelectedPacient(MainForm.SelectedPatient_ID, MainForm.SelectedPatient_Name_LastName_Date)
                    Else
                        PanelEpic.Location = New System.Drawing.Point(365, 7)
                        PanelEpic.Width = Me.Width - 546
                        PanelPacient.Visible = True
                    End If
                    Me.Visible = True

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Switches to delete mode by collapsing rows 0 to 6 of TableLayoutPanel1, giving row 7 the
    ''' height, and hiding the normal buttons. ButtonCancelDelete_Click reverses every step, so the
    ''' two handlers must change together.
    ''' </summary>
    Private Sub ButtonDeleteItems_Click(sender As Object, e As EventArgs) Handles ButtonDeleteItems.Click
        TableLayoutPanel1.RowStyles(0).Height = 0
        TableLayoutPanel1.RowStyles(1).Height = 0
        TableLayoutPanel1.RowStyles(2).Height = 0
        TableLayoutPanel1.RowStyles(3).Height = 0
        TableLayoutPanel1.RowStyles(4).Height = 0
        TableLayoutPanel1.RowStyles(5).Height = 0
        TableLayoutPanel1.RowStyles(6).Height = 0


        TableLayoutPanel1.RowStyles(7).Height = 100

        Button1.Visible = False
        ButtonVorschau.Visible = False
        ButtonDeleteItems.Visible = False
        ButtonExportProduktEpicris.Visible = False
        ButtonExportMedEpicris.Visible = False
        Button_Date_Selected.Visible = False
        CheckBoxSelectAll.Visible = False

        Panel1.Visible = True

    End Sub
    Private Sub ButtonDeleteSelectedDate_Click(sender As Object, e As EventArgs) Handles ButtonDeleteSelectedDate.Click
        MainForm.PlayAudioPung()
        ' The prompt shows the patient and the ComboBoxDate text. Nothing is deleted unless OK is
        ' chosen.
        Dim MsgB As DialogResult = MessageBox.Show(My.Resources.MyStrings.BoxRealyDelete_MessageBox & vbNewLine & MainForm.SelectedPatient_Name_LastName_Date & vbNewLine & My.Resources.MyStrings.AuswahlDatum_InWord & ComboBoxDate.Text, My.Resources.MyStrings.BoxRealyDelete_MessageBox1, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If MsgB = Windows.Forms.DialogResult.OK Then


            Try


                ' Doubles single quotes and appends midnight, so a combo text D becomes 'D
                ' 00:00:00'. Only rows whose FDATE equals that exact value are deleted.
                Dim Date_For_Delete = "'" & ComboBoxDate.Text.Replace("'", "''") & " 00:00:00" & "'"

                ' The database file is "\base\baseuser.fdb" under the folder stored in the
                ' registry value Base, found under a key built from Soft_Version.
                Dim FolderToProgDB As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & Soft_Version & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb"
                ' Deletes every EPICRISIS row of the selected patient for that date in one
                ' statement. The Boolean result is not checked, so the reload below runs whether
                ' or not the delete succeeded.
                DeleteEpecriseItems(FolderToProgDB, "delete from EPICRISIS where EPICRISIS.INDPAC = " & MainForm.SelectedPatient_ID & " and EPICRISIS.FDATE = " & Date_For_Delete & ";")


                ' Reloads the epicrisis grid for the same patient with the same layout rules as
                ' patient selection, so the deleted date's rows disappear from view.
                If MainForm.SelectedPatient_ID <> Nothing And MainForm.SelectedPatient_Name_LastName_Date <> Nothing Then
                    PanelEpic.Location = New System.Drawing.Point(3, 7)
                    PanelEpic.Width = Me.Width - 186 + 3
                    PanelPacient.Visible = False
                    TakeAlredySelectedPacient(MainForm.SelectedPatient_ID, MainForm.SelectedPatient_Name_LastName_Date)
                Else
                    PanelEpic.Location = New System.Drawing.Point(365, 7)
                    PanelEpic.Width = Me.Width - 546
                    PanelPacient.Visible = True
                End If

            Catch ex As Exception
                ' Catches exceptions raised outside DeleteEpecriseItems, which reports its own
                ' database errors.
                MsgBox(ex.Message)
            End Try

        Else

        End If
    End Sub





    ''' <summary>
    ''' Returns rows 0 to 6 to height 50 and row 7 to 0, undoing ButtonDeleteItems_Click, and shows
    ''' the buttons that handler hid.
    ''' </summary>
    Private Sub ButtonCancelDelete_Click(sender As Object, e As EventArgs) Handles ButtonCancelDelete.Click

        TableLayoutPanel1.RowStyles(0).Height = 50
        TableLayoutPanel1.RowStyles(1).Height = 50
        TableLayoutPanel1.RowStyles(2).Height = 50
        TableLayoutPanel1.RowStyles(3).Height = 50
        TableLayoutPanel1.RowStyles(4).Height = 50
        TableLayoutPanel1.RowStyles(5).Height = 50
        TableLayoutPanel1.RowStyles(6).Height = 50


        TableLayoutPanel1.RowStyles(7).Height = 0

        ButtonVorschau.Visible = True
        ButtonDeleteItems.Visible = True
        ButtonExportProduktEpicris.Visible = True
        ButtonExportMedEpicris.Visible = True
        Button_Date_Selected.Visible = True
        CheckBoxSelectAll.Visible = True
        Button1.Visible = True
        Panel1.Visible = False
    End Sub

    ''' <summary>
    ''' Hides this form, shows MainForm and then closes this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Visible = False
        MainForm.Show()
        Me.Close()
    End Sub

    Private Sub ButtonVorschau_Click(sender As Object, e As EventArgs) Handles ButtonVorschau.Click
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
        Else
            ' Shell returns the process id of the started explorer, which is kept in TempProcess.
            ' The form is then minimized and Timerword is enabled.
            TempProcess = Shell("explorer " & MainForm.TempWordName, AppWinStyle.MinimizedFocus)
            Me.WindowState = FormWindowState.Minimized
            Timerword.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Takes a database file path and a full SQL statement, and returns True once the statement has
    ''' run. On failure it shows the error with a resource message and returns False. The command
    ''' and connection are released on both paths, and a new connection is opened on each call.
    ''' </summary>
    Function DeleteEpecriseItems(Dir_To_Connect_Pacients, SQL_command_string)
        ' Without a transaction of its own the command commits, so the delete is permanent as soon as
        ' ExecuteNonQuery returns. There is no separate commit step. charset sets the connection's
        ' character set to win1251.
        Dim Connect_To_Pacient_Base As New FbConnection("data source=localhost; database=" & Dir_To_Connect_Pacients & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
        Dim mycommand As New FbCommand(SQL_command_string)
        Try

            Connect_To_Pacient_Base.Open()

            mycommand.Connection = Connect_To_Pacient_Base
            mycommand.ExecuteNonQuery()
            mycommand.Dispose()
            Connect_To_Pacient_Base.Close()
            Return True
        Catch ex As Exception
            mycommand.Dispose()
            Connect_To_Pacient_Base.Close()
            MsgBox(ex.Message & My.Resources.MyStrings.ErrorXFE03_MsgBox, MsgBoxStyle.Critical)

            Return False
        End Try
    End Function

    Private Sub Button_Date_Selected_Click(sender As Object, e As EventArgs) Handles Button_Date_Selected.Click

        ' Drops this form's TopMost so the date dialog can sit above it during ShowDialog. TopMost
        ' is then set to True whatever it was before. The checked dates take effect only when a
        ' filter next calls DateListChek.
        TopMost = False
        FormDataSelect.TopMost = True
        FormDataSelect.ShowDialog()
        FormDataSelect.TopMost = False

        TopMost = True
    End Sub


End Class
