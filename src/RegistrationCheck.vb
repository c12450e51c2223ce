' Lets the user find a patient in a Firebird database and pick one, passing the choice to
' MainForm. On load, the form reads the chosen program from the registry, or detects it, to locate
' baseuser.fdb. GetPacients then binds the PACIENT rows to DataGridViewPacients, and
' Chek_Table_pacient normalizes the name columns. Searching, clicks and keys work on that bound
' DataTable, and selected() copies the current row into MainForm. Every way out clears
' StartPageRealyClose before closing, so that FormClosing asks its quit question only when the
' window itself is closed.
Imports FirebirdSql.Data.FirebirdClient
Public Class RegistrationCheck
    ''' <summary>
    ''' True by default, so closing the window asks whether to quit the program. Each button clears
    ''' it before closing, and FormClosing sets it back to True afterwards.
    ''' </summary>
    Public StartPageRealyClose = True
#Region "Search"
    Public Sub Serching_Table_Pacients()
        Dim ColumnName As Integer
        Dim PacientIndex As Integer
        Dim Text_To_Find As String
        Dim ColumnFirstName As Integer
        Dim FindedText As String
        Dim ColumnPatName As Integer
        Dim ColumnBirthDate As Integer
        ' Every search runs over all patients; the rows that don't match are left out through the
        ' table's view, which filters the bound grid.
        DirectCast(Me.DataGridViewPacients.DataSource, DataTable).DefaultView.RowFilter = ""
        ' An empty box shows every row again and clears the selection.
        If Me.TextBoxSearh.Text = "" Then
            For PacientIndex = 0 To Me.DataGridViewPacients.Rows.Count - 1 Step +1
                Me.DataGridViewPacients.Rows(PacientIndex).Selected = False
            Next PacientIndex
            Exit Sub
        End If
        ' Positions follow the SELECT order used at load: IND, NAME, FIRSTNAME, PATNAME,
        ' BIRTHDATE. Column 0 (IND) is the key collected for the filter.
        ColumnName = 1
        ColumnFirstName = 2
        ColumnPatName = 3
        ColumnBirthDate = 4
        Text_To_Find = Me.TextBoxSearh.Text
        ' Counted after the filter was cleared, so every patient row is visited.
        Dim CountOfPacients = Me.DataGridViewPacients.Rows.Count


        With DirectCast(Me.DataGridViewPacients.DataSource, DataTable)
            Dim Hidden_IND As New List(Of String)
            If Not (Text_To_Find = Nothing) Then

                Me.DataGridViewPacients.Visible = True

                For RowIndex = 0 To CountOfPacients - 1 Step +1

                    ' DBNull cells become "" so that IndexOf below gives -1 instead of failing.
                    If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnName, RowIndex).Value) Then
                        FindedText = Me.DataGridViewPacients(ColumnName, RowIndex).Value
                    Else
                        FindedText = ""
                    End If
                    Dim FindedTextCol2 As String
                    If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnFirstName, RowIndex).Value) Then
                        FindedTextCol2 = Me.DataGridViewPacients(ColumnFirstName, RowIndex).Value
                    Else
                        FindedTextCol2 = ""
                    End If
                    Dim FindedTextCol3 As String
                    If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnPatName, RowIndex).Value) Then
                        FindedTextCol3 = Me.DataGridViewPacients(ColumnPatName, RowIndex).Value
                    Else
                        FindedTextCol3 = ""
                    End If
                    Dim FindedTextCol4 As String
                    If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnBirthDate, RowIndex).Value) Then
                        FindedTextCol4 = Me.DataGridViewPacients(ColumnBirthDate, RowIndex).Value
                    Else
                        FindedTextCol4 = ""
                    End If
                    ' Matching ignores case because both sides are lowercased. IndexOf gives 0 for
                    ' a prefix match, a positive offset for a match inside the text, and -1 for no
                    ' match.
                    Dim FindIndexCol1 As Integer = FindedText.ToLower.IndexOf(Text_To_Find.ToLower)
                    Dim FindIndexCol2 As Integer = FindedTextCol2.ToLower.IndexOf(Text_To_Find.ToLower)
                    Dim FindIndexCol3 As Integer = FindedTextCol3.ToLower.IndexOf(Text_To_Find.ToLower)
                    Dim FindIndexCol4 As Integer = FindedTextCol4.ToLower.IndexOf(Text_To_Find.ToLower)

                    ' When checked, a row stays only if some column starts with the text.
                    ' Otherwise a match anywhere counts. Example: searching "an" keeps "Anna"
                    ' (index 0) in both modes, but keeps "Johann" (index 4) only when the box is
                    ' unchecked.
                    If Me.CheckBoxSerch.Checked = True Then
                        If FindIndexCol1 = 0 Or FindIndexCol2 = 0 Or FindIndexCol3 = 0 Or FindIndexCol4 = 0 Then
                            FindedTextCol3 = Me.TextBoxSearh.Text
                        Else
                            ' Rows that fail are not hidden one by one. Their IND values are
                            ' gathered so that a single filter can remove them all.
                            Hidden_IND.Add(Me.DataGridViewPacients(0, RowIndex).Value)
                        End If
                    Else

                        If FindIndexCol1 <> -1 Or FindIndexCol2 <> -1 Or FindIndexCol3 <> -1 Or FindIndexCol4 <> -1 Then
                            FindedTextCol3 = Me.TextBoxSearh.Text
                        Else
                            Hidden_IND.Add(Me.DataGridViewPacients(0, RowIndex).Value)
                        End If
                    End If
                Next RowIndex

            End If

            ' Produces a filter such as IND NOT IN (3,8,12), so only matching rows remain visible.
            ' With no misses the filter stays empty and every row shows.
            If Hidden_IND.Count > 0 Then .DefaultView.RowFilter = "IND NOT IN (" & String.Join(",", Hidden_IND) & ")"
        End With
    End Sub
#End Region
#Region "Table Pacients"
    ''' <summary>
    ''' Loads the query result into a new DataSet and binds its PACIENT table to the grid given as
    ''' Table_Name. It returns True on success. On failure it shows a message and returns False,
    ''' which the Load handler uses to close the form.
    ''' </summary>
    Public Function GetPacients(ByVal Dir_To_Connect_Pacients, ByVal SQL_SELECT_From_Table, ByVal Table_Name)
        Dim ibDA As FbDataAdapter = Nothing
        Dim ds As DataSet
        Dim ibTran As FbTransaction
        ' This is the name of the DataTable inside the DataSet, not the grid parameter. Searching
        ' later casts the grid's DataSource back to this DataTable.
        Dim Table_Pacients As String = "PACIENT"
        Dim ibConn As New FbConnection("data source=localhost; database=" & Dir_To_Connect_Pacients & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
        Dim cmdSelectR0 As FbCommand = New FbCommand(SQL_SELECT_From_Table)
        Try
            cmdSelectR0.Connection = ibConn
            ibDA = New FbDataAdapter(cmdSelectR0)
        Catch ex As Exception
            MsgBox(ex.Message & My.Resources.MyStrings.ErrorXFE04_MsgBox)
        End Try
        ' If building the adapter failed above, ibDA is still Nothing and Fill throws here. That
        ' exception lands in this Catch, so the function returns False.
        Try
            ds = New DataSet("MyDataSet")
            ibConn.Open()
            ' The fill runs inside an explicit transaction that is committed before the connection
            ' closes. The DataSet keeps the rows after the connection is gone.
            ibTran = ibConn.BeginTransaction()
            cmdSelectR0.Transaction = ibTran
            ibDA.Fill(ds, Table_Pacients)
            ibTran.Commit()
            ibConn.Close()
            Table_Name.DataSource = ds.Tables(Table_Pacients)
            GetPacients = True
        Catch ex As Exception
            ibConn.Close()
            MsgBox(ex.Message & My.Resources.MyStrings.ErrorXFE05_MsgBox)
            GetPacients = False
        End Try


    End Function

    ''' <summary>
    ''' Rewrites NAME, FIRSTNAME and PATNAME in every row through MainForm.Chek_String, skipping
    ''' DBNull cells. Because the grid is bound, the new values go into the DataTable, which the
    ''' search then reads.
    ''' </summary>
    Public Sub Chek_Table_pacient()
        ' Clears the selection so that no row looks chosen right after loading.
        DataGridViewPacients.ClearSelection()
        Dim RowsCount As Integer = Me.DataGridViewPacients.Rows.Count
        Dim ColumnName As String = "NAME"
        ' The loop goes up to RowsCount but leaves at RowsCount, so it visits rows 0 to
        ' RowsCount-1, and none on an empty grid.
        For RowIndex = 0 To RowsCount Step +1
            If RowIndex = RowsCount Then Exit For
            If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnName, RowIndex).Value) Then
                Me.DataGridViewPacients(ColumnName, RowIndex).Value = MainForm.Chek_String(Me.DataGridViewPacients(ColumnName, RowIndex).Value)
            End If
        Next

        ColumnName = "FIRSTNAME"
        For RowIndex = 0 To RowsCount Step +1
            If RowIndex = RowsCount Then Exit For
            If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnName, RowIndex).Value) Then
                Me.DataGridViewPacients(ColumnName, RowIndex).Value = MainForm.Chek_String(Me.DataGridViewPacients(ColumnName, RowIndex).Value)
            End If
        Next

        ColumnName = "PATNAME"
        For RowIndex = 0 To RowsCount Step +1
            If RowIndex = RowsCount Then Exit For
            If Not Microsoft.VisualBasic.IsDBNull(Me.DataGridViewPacients(ColumnName, RowIndex).Value) Then
                Me.DataGridViewPacients(ColumnName, RowIndex).Value = MainForm.Chek_String(Me.DataGridViewPacients(ColumnName, RowIndex).Value)
            End If
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Runs on every close, including those started by the buttons. The flag decides whether the
    ''' user is asked.
    ''' </summary>
    Private Sub RegistrationCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
       Handles Me.FormClosing
        If Not Me.StartPageRealyClose = False Then

            MainForm.PlayAudioPung()
            Dim t As DialogResult = MessageBox.Show(My.Resources.MyStrings.RealyClose, My.Resources.MyStrings.OberonDatenbank, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Yes clears StartPage's flag too, so that form can close without asking again, and
            ' marks the whole program for closing. No cancels this close and the form stays open.
            If t = DialogResult.Yes Then
                StartPage.StartPageRealyClose = False
                MainForm.CloseProgram = True
            ElseIf t = DialogResult.No Then
                e.Cancel = True
            End If

        End If
        ' Resets the flag after every close attempt, so a button that cleared it affects only one
        ' close.
        Me.StartPageRealyClose = True
    End Sub
    ''' <summary>
    ''' Checks three installed programs in a fixed order. Each one found overwrites the registry
    ''' values and Soft_Version, so the last one found wins. Example: if the first and third are
    ''' installed, the registry ends with the third and that name is returned. It returns "NO" when
    ''' none is found.
    ''' </summary>
    Function GetNewSoftwareSetting()
        Dim getnames = "NO"
        If FormSetting.GetInstalProgramms("Indagatr") = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Indagatr")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Indagator/Indagator Psyche")
            FormEpicrisis.Soft_Version = "Indagatr"
            getnames = "Indagatr"
        End If
        If FormSetting.GetInstalProgramms("Mediator") = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Mediator")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Mediator")
            FormEpicrisis.Soft_Version = "Mediator"
            getnames = "Mediator"
        End If
        If FormSetting.GetInstalProgramms("PathFinder") = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "Pathfinder")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "InstallPack", "Pathfinder")
            FormEpicrisis.Soft_Version = "Pathfinder"
            getnames = "Pathfinder"
        End If
        Return getnames
    End Function

    Private Sub RegistrationCheck_Load(ByVal sender As Object, ByVal e As EventArgs) _
   Handles MyBase.Load
        ' Scales the font and header height by MainForm.FontCoeff. Centering then uses the form's
        ' current size on the primary screen.
        Me.Font = New System.Drawing.Font(Me.Font.Name, 8.25 * MainForm.FontCoeff, System.Drawing.FontStyle.Regular)
        SetDesktopLocation((Screen.PrimaryScreen.Bounds.Width / 2) - (Width / 2), (Screen.PrimaryScreen.Bounds.Height / 2) - (Height / 2))
        DataGridViewPacients.ColumnHeadersHeight = 30 * MainForm.FontCoeff
        Try
            Me.TopMost = True

            ' "NO" is the default when the value is missing. An empty string means the value
            ' exists but is blank, and then the settings dialog is shown and the value read again.
            Dim mySoft As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "NO")
            If mySoft = "" Then
                FormSetting.ShowDialog()
                mySoft = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "NO")
            End If

            ' A stored program whose database file is missing is treated like none at all.
            ' Detection is tried once, and the check is repeated below before giving up.
            If (mySoft = "NO") Or (Not System.IO.File.Exists(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & mySoft & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb")) Then
                mySoft = GetNewSoftwareSetting()
            End If

            If (mySoft = "NO") Or (Not System.IO.File.Exists(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & mySoft & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb")) Then
                MainForm.PlayAudioPung()
                ' Without a usable database the form closes right away, so nothing here touches
                ' the grid.
                MainForm.MessageGenerator(My.Resources.MyStrings.ItemNotSelect, "")
                Me.Close()


            Else
                Dim Dir_To_Connect_Pacients = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & mySoft & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb"
                Dim SQL_SELECT_From_Table = "SELECT IND, NAME, FIRSTNAME, PATNAME, BIRTHDATE FROM PACIENT"

                ' The grid is bound only on success. On failure MainForm.ibReg(1) runs and the
                ' form closes.
                If GetPacients(Dir_To_Connect_Pacients, SQL_SELECT_From_Table, Me.DataGridViewPacients) = False Then
                    MainForm.ibReg(1)
                    Me.Close()
                Else
                    Chek_Table_pacient()
                    ' Headers are set by position, so they depend on the column order of
                    ' SQL_SELECT_From_Table.
                    Me.DataGridViewPacients.Columns("IND").Visible = False
                    Me.DataGridViewPacients.Columns(1).HeaderText = My.Resources.MyStrings.RegNachname
                    Me.DataGridViewPacients.Columns(2).HeaderText = My.Resources.MyStrings.RegName
                    Me.DataGridViewPacients.Columns(3).HeaderText = My.Resources.MyStrings.RegScanDate
                    Me.DataGridViewPacients.Columns(4).HeaderText = My.Resources.MyStrings.RegGeburtsdatum
                End If
            End If
        Catch MyExeption As Exception
            MsgBox(My.Resources.MyStrings.ErrorConnect & MyExeption.Message)
            MainForm.CloseProgram = True
        End Try
        MainForm.PlayAudioFormGo()
    End Sub
    ''' <summary>
    ''' Puts the current patient's NAME, FIRSTNAME and BIRTHDATE into the title and enables the
    ''' selection button. When the grid has no current row, CurrentRow is Nothing and the empty
    ''' Catch ignores the resulting exception.
    ''' </summary>
    Public Sub chekDGW()
        Try
            If Me.DataGridViewPacients.CurrentRow.Index >= 0 Then
                Me.Text = My.Resources.MyStrings.OberonDatenbank & " - (" & _
        Me.DataGridViewPacients.Item("NAME", Me.DataGridViewPacients.CurrentRow.Index).Value & " " & Me.DataGridViewPacients.Item("FIRSTNAME", Me.DataGridViewPacients.CurrentRow.Index).Value & " - " & Me.DataGridViewPacients.Item("BIRTHDATE", Me.DataGridViewPacients.CurrentRow.Index).Value & ")"
                Me.ButtonSelection.Enabled = True
            End If
        Catch Exp As Exception
        End Try

    End Sub
    ''' <summary>
    ''' KeyUp fires after the grid has moved its current row, so the title shows the new row.
    ''' </summary>
    Private Sub DataGridViewPacients_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewPacients.KeyUp

        If (e.KeyValue = Keys.Up) Or (e.KeyValue = Keys.Down) Or (e.KeyValue = Keys.Enter) Then
            chekDGW()
        End If

    End Sub
    Private Sub DataGridViewPacients_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles DataGridViewPacients.CellClick
        chekDGW()
    End Sub
    ''' <summary>
    ''' Copies the current row into MainForm: IND as the patient ID, a display name and a birth date
    ''' line. Callers must make sure a current row exists.
    ''' </summary>
    Public Sub selected()
        Dim Message As String
        StartPage.Visible = False
        MainForm.SelectedPatient_ID = Me.DataGridViewPacients.Item("IND", Me.DataGridViewPacients.CurrentRow.Index).Value
        Message = ""

        Try
            ' VB's & turns a DBNull PATNAME into empty text, giving " () ". That result is dropped
            ' below. Example: NAME Ivanov, FIRSTNAME Petr with no PATNAME gives "Ivanov Petr ",
            ' and with PATNAME Ivanovich gives "Ivanov Petr (Ivanovich) ".
            Message = " (" & DataGridViewPacients.Item("PATNAME", DataGridViewPacients.CurrentRow.Index).Value & ") "
        Catch ErrMessage As Exception
            Message = ""
        End Try
        If Message = " () " Then Message = ""
        MainForm.SelectedPatient_Name_LastName_Date = DataGridViewPacients.Item("NAME", DataGridViewPacients.CurrentRow.Index).Value & " " & DataGridViewPacients.Item("FIRSTNAME", DataGridViewPacients.CurrentRow.Index).Value & Message
        MainForm.SelectedPatient_Date = My.Resources.MyStrings.RegGeburtsdatum & " - " & DataGridViewPacients.Item("BIRTHDATE", DataGridViewPacients.CurrentRow.Index).Value
        ' Window titles are updated only in WORD mode. The patient values above are stored in
        ' every mode.
        Select Case MainForm.WorkModus
            Case "WORD"
                Try

                    If Not MainForm.SelectedPatient_Name_LastName_Date = Nothing Then

                        FormEpicrisis.Text = My.Resources.MyStrings.ExportEpikrise_Text & " - (" & MainForm.SelectedPatient_Name_LastName_Date & ")"
                        MainForm.Text = My.Resources.MyStrings.MainMenu_Text & " - (" & MainForm.SelectedPatient_Name_LastName_Date & ")"
                        Me.Text = My.Resources.MyStrings.OberonDatenbank & " - " & "(" & MainForm.SelectedPatient_Name_LastName_Date & ")"
                    End If

                Catch DGW_Acces_Ex As Exception
                    FormEpicrisis.Text = My.Resources.MyStrings.ExportEpikrise_Text
                    MainForm.Text = My.Resources.MyStrings.MainMenu_Text
                    MainForm.MessageGenerator("Acces Close", "")

                End Try
        End Select
    End Sub
    Private Sub DataGridViewPacients_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
       Handles DataGridViewPacients.CellDoubleClick
        ' Selection goes ahead only when MainForm.CheckFileProcess accepts the current
        ' TempWordName file. Otherwise the form stays open with a message.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If
        ' Cleared first so that the Close below skips the quit question in FormClosing.
        Me.StartPageRealyClose = False
        selected()
        Me.ButtonSelection.Enabled = False
        Me.Visible = False
        Me.Close()
    End Sub
    Private Sub ButtonSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelection.Click
        ' Same check and flow as a double-click, except the form is hidden before selected() runs.
        If MainForm.CheckFileProcess(MainForm.TempWordName) = False Then
            MainForm.MessageGenerator("Acces Close", "")
            Exit Sub
        End If
        Me.StartPageRealyClose = False
        Me.Visible = False
        selected()
        Me.ButtonSelection.Enabled = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only hides the form. Hiding ends the dialog and raises FormClosing, so the flag is cleared
    ''' first: there is no quit question.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.StartPageRealyClose = False
        Me.ButtonSelection.Enabled = False
        Me.Visible = False
    End Sub

    Private Sub TextBoxSearh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSearh.TextChanged
        ' Text equal to the placeholder is not searched. Clearing it by mouse click sets the text
        ' to "", which fires this handler again and shows all rows.
        If Not (Me.TextBoxSearh.Text = My.Resources.MyStrings.SuchenSearch) Then
            Serching_Table_Pacients()
        End If
    End Sub

    Private Sub TextBoxSearh_MouseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSearh.MouseClick
        If (Me.TextBoxSearh.Text = My.Resources.MyStrings.SuchenSearch) Then
            Me.TextBoxSearh.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose a .DOC file as MainForm.TempWordName and closes the form without the
    ''' quit question.
    ''' </summary>
    Private Sub ButtonOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOpen.Click
        Dim openFileWord As OpenFileDialog = New OpenFileDialog()
        openFileWord.Filter = "MS Word DOC|*.DOC"
        If openFileWord.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                MainForm.TempWordName = openFileWord.FileName
                Me.StartPageRealyClose = False
                Me.Close()
            Catch ex As Exception
                MainForm.PlayAudioPung()
                MessageBox.Show(My.Resources.MyStrings.ErrorInFile & ex.Message)
            End Try
        End If
        ' After a cancelled dialog with no earlier file, TempWordName is still Nothing. The
        ' default name is restored and an error shown.
        If MainForm.TempWordName = Nothing Then
            MainForm.TempWordName = MainForm.DefaultTempWordName
            MessageBox.Show(My.Resources.MyStrings.ErrorInFile)
        End If
    End Sub

    ''' <summary>
    ''' Asks MainForm to return to the start menu. Both forms' flags are cleared so that neither
    ''' asks the quit question.
    ''' </summary>
    Private Sub ButtonStartMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonStartMenu.Click
        MainForm.Goto_Start_Menu = True
        StartPage.StartPageRealyClose = False
        Me.StartPageRealyClose = False
        Me.Close()

    End Sub
End Class
