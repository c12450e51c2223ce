Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Patients and findings from the device software's databases, as the stand-in in
''' stubs/DeviceSoftware lays them out: patient 1 Müller Anna (Maria) with 14 findings on three
''' dates, patient 4 Schröder Jürgen with findings on two dates.
''' </summary>
Public Class PatientTests

    ''' <summary>
    ''' Registry key whose "Base" value gives the folder of the device software's database. Findings
    ''' reads it, and the missing-database test breaks it and restores it.
    ''' </summary>
    Private Const DeviceKey As String = "HKEY_CURRENT_USER\Software\WELSAVEX\Indagatr\1.0\Path"

    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>
    ''' Counts a patient's EPICRISIS rows directly in the database under "Base", giving a figure
    ''' independent of the form for comparing grid contents and deletions.
    ''' </summary>
    Public Shared Function Findings(patient As Integer) As Integer
        Using con As New FbConnection("data source=localhost; database=" & My.Computer.Registry.GetValue(DeviceKey, "Base", "") & "\base\baseuser.fdb; charset=win1251; user id=surgeon; password=DB_PASSWORD")
            con.Open()
            Dim cmd As New FbCommand("SELECT COUNT(*) FROM EPICRISIS WHERE INDPAC = @p", con)
            cmd.Parameters.AddWithValue("@p", patient)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Filters hide rows instead of removing them, so only visible rows are read.
    ''' </summary>
    Private Shared Function VisibleNames(grid As DataGridView, column As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(column).Value)).ToList()
    End Function

    ''' <summary>The epicrisis form on a patient, as the toolbar opens it, left open for the test.</summary>
    Public Shared Function EpicrisisOn(patient As Integer, name As String) As FormEpicrisis
        Dim f = Forms.FormEpicrisis
        f.Show()
        f.TakeAlredySelectedPacient(patient, name)
        Return f
    End Function

    <Fact>
    Public Sub PickPatient_ListShowsMendedNames_SelectionSetsPatientAndTitles()
        Dim pick = Forms.RegistrationCheck
        pick.Show()
        ' The IND column holds the patient index and stays hidden from the user.
        Assert.False(Grid(pick, "DataGridViewPacients").Columns("IND").Visible)
        Dim row = Grid(pick, "DataGridViewPacients").Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("NAME").Value = "Müller")
        Grid(pick, "DataGridViewPacients").CurrentCell = row.Cells("NAME")
        ' selected() confirms the current row. It sets the patient id and name on the main form
        ' and puts the name into both window titles.
        pick.selected()
        Assert.Equal(1, Main.SelectedPatient_ID)
        Assert.Equal("Müller Anna (Maria) ", Main.SelectedPatient_Name_LastName_Date)
        Assert.Contains("Müller Anna", Main.Text)
        Assert.Contains("Müller Anna", pick.Text)
        ' Cleared before Close. The missing-database test shows that closing this dialog can
        ' otherwise ask whether to quit.
        pick.StartPageRealyClose = False
        pick.Close()
    End Sub

    <Fact>
    Public Sub PickPatient_Search_FiltersTheList_FoundPatientIsSelected()
        Dim pick = Forms.RegistrationCheck
        pick.Show()
        Dim rows = Grid(pick, "DataGridViewPacients")
        ' With the box unticked the search matches anywhere, and not only in NAME: "j" also finds
        ' the patient whose surname has no j.
        pick.TextBoxSearh.Text = "j"
        Assert.Equal({"Jäger", "Schröder"}, VisibleNames(rows, "NAME").OrderBy(Function(n) n))
        ' Ticked, only text starting with the search matches. "xyz" hides every row, and an empty
        ' search shows all five again.
        pick.CheckBoxSerch.Checked = True
        pick.TextBoxSearh.Text = "w"
        Assert.Equal({"Weiß"}, VisibleNames(rows, "NAME"))
        pick.TextBoxSearh.Text = "xyz"
        Assert.Empty(VisibleNames(rows, "NAME"))
        pick.TextBoxSearh.Text = ""
        Assert.Equal(5, VisibleNames(rows, "NAME").Count)
        Assert.False(rows.Columns("IND").Visible)
        pick.CheckBoxSerch.Checked = False
        ' The test relies on the only match for "schr" being row 0.
        pick.TextBoxSearh.Text = "schr"
        rows.CurrentCell = rows.Rows(0).Cells("NAME")
        pick.selected()
        Assert.Equal(4, Main.SelectedPatient_ID)
        Assert.Contains("Schröder Jürgen", Main.Text)
        pick.StartPageRealyClose = False
        pick.Close()
    End Sub

    <Fact>
    Public Sub PickPatient_OpenDocumentOrCancel_ClosesWithoutQuitQuestion()
        ' A copy of the current report serves as the file the open dialog returns. AnsweringFile
        ' then answers the message with OK and any quit question with No.
        Dim chosen = IO.Path.Combine(Environment.CurrentDirectory, "Vorher.doc")
        IO.File.Copy(Main.TempWordName, chosen, True)
        Dim pick = Forms.RegistrationCheck
        pick.Show()
        ' A quit question, were it asked, is answered No and keeps the dialog open.
        Dim texts = AnsweringFile(chosen, Sub() Click(pick, "ButtonOpen_Click"), DialogResult.OK, DialogResult.No)
        Assert.Single(texts)
        ' Opening switches the report path to the chosen file and hides the dialog without marking
        ' the program to close.
        Assert.Equal(chosen, Main.TempWordName)
        Assert.False(pick.Visible)
        Assert.False(Main.CloseProgram)

        ' Cancel also closes with exactly one message, answered No.
        texts = Answering(Sub() Forms.RegistrationCheck.ShowDialog(), New Action(Of Form)(Sub(f) Click(f, "ButtonCancel_Click")), DialogResult.No)
        Assert.Single(texts)
        Assert.False(Forms.RegistrationCheck.Visible)
    End Sub

    <Fact>
    Public Sub Epicrisis_FromToolbar_LoadsChosenPatientsFindings()
        ' The toolbar item takes its patient from the main form, so the id and name are set there
        ' first. The callback inspects the modal form while it is shown and then closes it.
        Main.SelectedPatient_ID = 1
        Main.SelectedPatient_Name_LastName_Date = "Müller Anna (Maria) "
        Dim rows = 0, groups As New List(Of String), dates = 0
        Answering(Sub() Main.ExportEpikriseMenuItem.PerformClick(),
                  New Action(Of Form)(Sub(f)
                                          Dim epi = DirectCast(f, FormEpicrisis)
                                          rows = Grid(epi, "DataGridViewEpicrise").Rows.Count
                                          groups = Grid(epi, "DataGridViewEpicrise").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("GRP").Value)).Distinct().ToList()
                                          dates = epi.ComboBoxDate.Items.Count
                                          f.Close()
                                      End Sub))
        Assert.Equal(14, rows)
        Assert.Contains("Organe", groups)
        Assert.Contains("Lebensmittel", groups)
        Assert.Equal(3, dates)
        ' The latest date is preselected and ticked, also where its text sorts before an older one.
        Dim other = EpicrisisOn(3, "Özdemir Elif (Zeynep) ")
        ' The selection is compared as a Date, so the newest date wins even where its text sorts
        ' before an older one.
        Assert.Equal(#2024-04-09#, other.ComboBoxDate.SelectedItem)
        Assert.Equal({#2024-04-09#}, Forms.FormDataSelect.CheckedListBoxDate.CheckedItems.Cast(Of Date))
        other.Close()
    End Sub

    <Fact>
    Public Sub Epicrisis_DoubleClickInOwnPatientList_LoadsThatPatient()
        Dim f = Forms.FormEpicrisis
        f.Show()
        Dim row = Grid(f, "DataGridViewPacients").Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("NAME").Value = "Schröder")
        Grid(f, "DataGridViewPacients").CurrentCell = row.Cells("NAME")
        ' CallOn invokes the double-click handler with a null sender. Loading disables the patient
        ' grid, so the test waits up to 5 s for it to come back before comparing with the database
        ' count.
        CallOn(f, "DataGridViewPacients_CellDoubleClick", Nothing, New DataGridViewCellEventArgs(1, row.Index))
        Pump(5000, Function() Grid(f, "DataGridViewPacients").Enabled)
        Assert.Equal(Findings(4), Grid(f, "DataGridViewEpicrise").Rows.Count)
        Assert.StartsWith("Schröder Jürgen", f.ActivePacient)
        f.Close()
    End Sub

    <Fact>
    Public Sub Filters_ThresholdDateListAndSearch_DecideTheRowsShown()
        Dim f = EpicrisisOn(1, "Müller Anna (Maria) ")
        Dim rows = Grid(f, "DataGridViewEpicrise")
        ' Threshold 1 shows values below 1 and keeps the others as hidden rows.
        f.TrackBarDisp.Value = 1
        Click(f, "TrackBarDisp_Scroll")
        Assert.All(VisibleNames(rows, "Disperison"), Sub(d) Assert.True(CDbl(d) < 1))
        Assert.Contains(rows.Rows.Cast(Of DataGridViewRow), Function(r) Not r.Visible AndAlso CDbl(r.Cells("Disperison").Value) >= 1)

        f.TrackBarDisp.Value = 100
        Click(f, "TrackBarDisp_Scroll")
        ' Choosing the first date leaves visible only rows whose Date cell equals that date.
        f.ComboBoxDate.SelectedIndex = 0
        Dim firstDate = CDate(f.ComboBoxDate.Text)
        Assert.All(rows.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible), Sub(r) Assert.Equal(firstDate, CDate(r.Cells("Date").Value)))

        ' The date list dialog: all three dates ticked show every finding.
        Dim list = Forms.FormDataSelect.CheckedListBoxDate
        ' The callback ticks every date in the dialog before OK. All 14 findings become visible
        ' again, the same count the toolbar test loads.
        Answering(Sub() f.Button_Date_Selected.PerformClick(),
                  New Action(Of Form)(Sub(d)
                                          For i = 0 To list.Items.Count - 1
                                              list.SetItemChecked(i, True)
                                          Next
                                          Forms.FormDataSelect.ButtonOk.PerformClick()
                                      End Sub))
        Assert.Equal(14, VisibleNames(rows, "Name").Count)

        ' Search: anywhere in the text, or with the box ticked only at its start.
        f.TextBoxSearh1.Text = "pollen"
        Assert.Equal({"Birkenpollen", "Gräserpollen"}, VisibleNames(rows, "Name").Distinct().OrderBy(Function(n) n))
        f.CheckBoxSerch.Checked = True
        f.TextBoxSearh1.Text = "birk"
        Assert.Equal({"Birkenpollen"}, VisibleNames(rows, "Name").Distinct())
        ' With the box ticked, "pollen" matches nothing, since neither name starts with it.
        f.TextBoxSearh1.Text = "pollen"
        Assert.Empty(VisibleNames(rows, "Name"))
        f.CheckBoxSerch.Checked = False
        f.Close()
    End Sub

    <Fact>
    Public Sub DescriptionFlag_TogglesPerRowAndForAll()
        Dim f = EpicrisisOn(1, "Müller Anna (Maria) ")
        Dim rows = Grid(f, "DataGridViewEpicrise")
        Dim shown = rows.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Visible).Index
        rows.CurrentCell = rows.Rows(shown).Cells("Description")
        ' Column 5 is the Description cell; each click flips its flag. Select all then sets the
        ' flag on every row, hidden rows included.
        CallOn(f, "DataGridViewEpicrise_CellClick", Nothing, New DataGridViewCellEventArgs(5, shown))
        Assert.True(rows.Rows(shown).Cells("Description").Value)
        CallOn(f, "DataGridViewEpicrise_CellClick", Nothing, New DataGridViewCellEventArgs(5, shown))
        Assert.False(rows.Rows(shown).Cells("Description").Value)
        f.CheckBoxSelectAll.Checked = True
        Assert.All(rows.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(r.Cells("Description").Value))
        f.Close()
    End Sub

    <Fact>
    Public Sub ExportButtons_EnableByTheGroupsShown()
        Dim f = EpicrisisOn(1, "Müller Anna (Maria) ")
        ' Each export button follows whether its group is among the rows shown. A search for a
        ' food item combined with a date without findings leaves neither group visible, so both
        ' buttons turn off.
        f.ChekTabel(100, Nothing, 0, True)
        Assert.True(f.ButtonExportMedEpicris.Enabled)
        Assert.True(f.ButtonExportProduktEpicris.Enabled)
        f.TextBoxSearh1.Text = "Apfel"
        f.ChekTabel(100, "01.01.1990", 0, False)
        Assert.False(f.ButtonExportMedEpicris.Enabled)
        Assert.False(f.ButtonExportProduktEpicris.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub DeleteDate_RemovesExactlyThatPatientsRowsOfThatDate_AndReloads()
        Main.SelectedPatient_ID = 4
        Main.SelectedPatient_Name_LastName_Date = "Schröder Jürgen (Karl) "
        ' The main form and the epicrisis form both point at patient 4, whose findings are
        ' deleted. Patient 1's count is taken to show that other patients are untouched.
        Dim f = EpicrisisOn(4, Main.SelectedPatient_Name_LastName_Date)
        Dim before = Findings(4), others = Findings(1)
        f.ComboBoxDate.SelectedIndex = 0
        Dim onThatDate = Grid(f, "DataGridViewEpicrise").Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Visible)
        ' ButtonDeleteItems_Click is invoked before ButtonDeleteSelectedDate_Click, as the test
        ' needs. The deletion asks once for confirmation.
        Click(f, "ButtonDeleteItems_Click")
        Dim texts = Answering(Sub() Click(f, "ButtonDeleteSelectedDate_Click"), DialogResult.OK)
        Assert.Single(texts)
        ' The database loses exactly the rows shown for that date, and the reload leaves patient 4
        ' with one date.
        Assert.Equal(before - onThatDate, Findings(4))
        Assert.Equal(others, Findings(1))
        Assert.Equal(1, f.ComboBoxDate.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub PickPatient_MissingDatabase_GivesMessageAndCloses()
        ' Appending "-missing" to Base makes the database unreachable. Monitoring is paused while
        ' the dialog runs, and Finally restores the flag, the timer and the path for later tests.
        Dim base = My.Computer.Registry.GetValue(DeviceKey, "Base", "")
        My.Computer.Registry.SetValue(DeviceKey, "Base", base & "-missing")
        ' Closing the pick dialog asks whether to quit; Yes is answered and the quit taken back.
        Main.TimerFormMonitoring.Enabled = False
        Try
            Dim texts = Answering(Sub() Forms.RegistrationCheck.ShowDialog(), DialogResult.OK, DialogResult.Yes)
            ' Two messages come in order: the selection error, answered OK, then the quit
            ' question, answered Yes, which sets CloseProgram.
            Assert.Equal({ScreenReport.My.Resources.MyStrings.ErrorNoSelect_MsgBox, ScreenReport.My.Resources.MyStrings.RealyClose}, texts)
            Assert.False(Forms.RegistrationCheck.Visible)
            Assert.True(Main.CloseProgram)
        Finally
            Main.CloseProgram = False
            Main.TimerFormMonitoring.Enabled = True
            My.Computer.Registry.SetValue(DeviceKey, "Base", base)
        End Try
    End Sub

End Class
