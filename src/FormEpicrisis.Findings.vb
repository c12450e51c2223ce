' Loads a patient's epicrisis records from a Firebird user database, looks up each preparation and
' group name in a second settings database, and fills the epicrisis grid, the date combo box and
' the date checklist of FormDataSelect. GetEpicris works in stages over the shared DataMass array:
' it reads the records, gathers and sorts their distinct dates, looks up each preparation and then
' each group, and only then builds the grid rows. It also fills FullGrpMass with every group. The
' Load handler finds the user database path in the registry, fills the patient grid and cleans its
' name cells. A double-click on a patient shows the load panel and enables TimerStartLoadEpicris,
' while the FormClosing handlers disable Timerword and the export buttons and empty the epicrisis
' grid.
Imports FirebirdSql.Data.FirebirdClient
Imports System.Windows.Forms
Imports System.IO
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Drawing

Partial Public Class FormEpicrisis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills DataMass with one row per EPICRISIS record of patient AskMessage. Column 0 holds the
    ''' preparation id and later its name, 1 the dispersion, 2 the group id and later the group
    ''' name, 3 the description, 4 the notes, 5 the date and 6 the group id. lenmass ends as the
    ''' index of the last row read, or -1 when the patient has no records, in which case every While
    ''' over DataMass is skipped.
    ''' </summary>
    Sub GetEpicris(Dir_To_Connect_User As Object, Dir_To_Connect_Tune As Object, AskMessage As Object)
        ' ReDim without Preserve discards the previous call's rows and resets every cell to
        ' Nothing, which later marks rows whose lookups found nothing; the bounds give 100000 rows
        ' by 7 columns.
        ReDim DataMass(99999, 6)
        Dim WhatData As New Collection
        Dim i = 0
        Dim myReader As Object = Nothing
        Dim myconnect As FbConnection = New FbConnection("data source=localhost; database=" & Dir_To_Connect_User & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
        Dim SqlCommand As FbCommand = New FbCommand("SELECT INDETALON, DISPERSION, NOTES, FDATE FROM EPICRISIS WHERE INDPAC=?;")
        ' Firebird binds "?" placeholders by position, so the order of Add calls must match the
        ' placeholders. The parameter name plays no part.
        SqlCommand.Parameters.AddWithValue("INDPAC", AskMessage)
        myconnect.Open()
        SqlCommand.Connection = myconnect
        myReader = SqlCommand.ExecuteReader

        Do While myReader.Read
            If IsDBNull(myReader(0)) = True Then
                DataMass(i, 0) = ""
            Else
                DataMass(i, 0) = myReader(0)
            End If
            If IsDBNull(myReader(1)) = True Then
                DataMass(i, 1) = ""
            Else
                DataMass(i, 1) = myReader(1)
            End If
            If IsDBNull(myReader(2)) = True Then
                DataMass(i, 4) = ""
            Else
                DataMass(i, 4) = myReader(2)
            End If
            If IsDBNull(myReader(3)) = True Then
                DataMass(i, 5) = ""
            Else
                DataMass(i, 5) = myReader(3)
            End If
            ' WhatData receives every row's date, duplicates included; the loop below thins it to
            ' one of each.
            WhatData.Add(DataMass(i, 5))
            i += 1
        Loop
        myconnect.Close()
        SqlCommand.Dispose()
        myReader = Nothing
        lenmass = i - 1
        i = 0

        ' Each pass looks for the first pair of equal dates at different positions and removes the
        ' entry at j (Collection indexes start at 1). GoTo M1 then ends the pass and the While
        ' starts the search over, and Exit While is reached only after a full pass finds no pair.
        ' Example: dates A, B, A match at ii=1, j=3, leaving A, B, and the next pass exits.
        While True
            For ii = 1 To WhatData.Count Step 1
                For j = 1 To WhatData.Count Step 1
                    If WhatData(ii) = WhatData(j) And ii <> j Then
                        WhatData.Remove(j)
                        j = 1
                        GoTo M1
                    End If
                Next
            Next
            Exit While
M1:
        End While
        ComboBoxDate.Items.Clear()
        FormDataSelect.CheckedListBoxDate.Items.Clear()
        ' The dates are added in date order, so the last item is the latest date.
        For Each N In WhatData.Cast(Of Object).OrderBy(Function(D) D)
            ComboBoxDate.Items.Add(N)
            FormDataSelect.CheckedListBoxDate.Items.Add(N)
        Next
        ComboBoxDate.SelectedIndex = ComboBoxDate.Items.Count - 1
        ' With no dates the index Items.Count - 1 is -1, so SetItemChecked throws and the catch
        ' leaves nothing checked; otherwise the latest date is selected and checked.
        Try
            ComboBoxDate.SelectedIndex = ComboBoxDate.Items.Count - 1
            FormDataSelect.CheckedListBoxDate.SetItemChecked(FormDataSelect.CheckedListBoxDate.Items.Count - 1, True)
        Catch ex As Exception
        End Try
        ' Column 0 still holds the preparation id from INDETALON here. A matching PREPARAT row
        ' replaces it with the name and writes the group id into both columns 2 and 6; with no
        ' match, columns 2 and 6 keep Nothing from the ReDim.
        While i <= lenmass
            Dim myReader2 As Object = Nothing
            Dim myconnect2 As FbConnection = New FbConnection("data source=localhost; database=" & Dir_To_Connect_Tune & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
            Dim SqlCommand2 As FbCommand = New FbCommand("SELECT NAME, INDGROUP, DESCRIPTION FROM PREPARAT WHERE IND=?;")
            SqlCommand2.Parameters.AddWithValue("IND", DataMass(i, 0))
            myconnect2.Open()
            SqlCommand2.Connection = myconnect2
            myReader2 = SqlCommand2.ExecuteReader

            Do While myReader2.Read
                DataMass(i, 0) = MainForm.Chek_String(myReader2(0))
                DataMass(i, 2) = MainForm.Chek_String(myReader2(1))
                DataMass(i, 6) = MainForm.Chek_String(myReader2(1))
                DataMass(i, 3) = MainForm.Chek_String(myReader2(2))
            Loop
            SqlCommand2.Dispose()
            myconnect2.Close()
            myconnect2.Dispose()
            i += 1
        End While
        i = 0
        ' Must run after the loop above, which put the group id in column 2. This loop overwrites
        ' column 2 with the group name, so the id survives only in column 6, which feeds the
        ' hidden IDGROUP column. A failed query sets column 2 to Nothing.
        While i <= lenmass
            Dim myReader2 As Object = Nothing
            Dim myconnect2 As FbConnection = New FbConnection("data source=localhost; database=" & Dir_To_Connect_Tune & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
            Dim SqlCommand2 As FbCommand = New FbCommand("SELECT NAME FROM PGROUP WHERE IND=?;")
            SqlCommand2.Parameters.AddWithValue("IND", DataMass(i, 2))
            myconnect2.Open()
            SqlCommand2.Connection = myconnect2
            Try
                myReader2 = SqlCommand2.ExecuteReader
                Do While myReader2.Read
                    DataMass(i, 2) = myReader2(0)
                Loop
            Catch ex As Exception
                DataMass(i, 2) = Nothing
            End Try
            SqlCommand2.Dispose()
            myconnect2.Close()
            myconnect2.Dispose()
            i += 1
        End While
        i = 0
        ' The rows and the visibility lines below address these columns by name, so the names must
        ' match exactly, including "Disperison".
        DataGridViewEpicrise.Columns.Add("GRP", My.Resources.MyStrings.Register_Columns)
        DataGridViewEpicrise.Columns.Add("Name", My.Resources.MyStrings.Name_Columns)
        DataGridViewEpicrise.Columns.Add("Disperison", My.Resources.MyStrings.Koeffizient_Columns)
        DataGridViewEpicrise.Columns.Add("Description_Text", My.Resources.MyStrings.Description_Text_Columns)
        DataGridViewEpicrise.Columns.Add("Notes", My.Resources.MyStrings.Notes_Columns)
        ' The Description checkbox column gets a flat style and a light blue cell background, but
        ' no values are written to it here.
        Dim DescriptionColumn As New DataGridViewCheckBoxColumn
        With DescriptionColumn
            .Name = "Description"
            .HeaderText = My.Resources.MyStrings.Description_Columns
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            .FlatStyle = FlatStyle.Flat
            .CellTemplate = New DataGridViewCheckBoxCell
            .CellTemplate.Style.BackColor = Color.LightBlue
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.NotSet
        End With
        DataGridViewEpicrise.Columns.Add(DescriptionColumn)
        DataGridViewEpicrise.Columns.Add("Date", My.Resources.MyStrings.DatumEpikrise_Columns)
        DataGridViewEpicrise.Columns.Add("IDGROUP", "")
        DataGridViewEpicrise.Columns("IDGROUP").Visible = False
        While i <= lenmass
            ' Rows whose group name or preparation name compares equal to Nothing, such as those
            ' whose PREPARAT or PGROUP lookup found nothing, are left out of the grid; the empty
            ' Then branch is the skip.
            If DataMass(i, 2) = Nothing Or DataMass(i, 0) = Nothing Then
            Else
                DataGridViewEpicrise.Rows.Add()
                DataGridViewEpicrise.Item("GRP", DataGridViewEpicrise.RowCount - 1).Value = MainForm.Chek_String(DataMass(i, 2))
                DataGridViewEpicrise.Item("Name", DataGridViewEpicrise.RowCount - 1).Value = MainForm.Chek_String(DataMass(i, 0))
                DataGridViewEpicrise.Item("Disperison", DataGridViewEpicrise.RowCount - 1).Value = MainForm.Chek_String(DataMass(i, 1))
                DataGridViewEpicrise.Item("Description_Text", DataGridViewEpicrise.RowCount - 1).Value = MainForm.Chek_String(DataMass(i, 3))
                DataGridViewEpicrise.Item("Notes", DataGridViewEpicrise.RowCount - 1).Value = MainForm.Chek_String(DataMass(i, 4))
                DataGridViewEpicrise.Item("Date", DataGridViewEpicrise.RowCount - 1).Value = DataMass(i, 5)
                DataGridViewEpicrise.Item("IDGROUP", DataGridViewEpicrise.RowCount - 1).Value = DataMass(i, 6)
            End If
            i += 1
        End While
        i = 0
        ' Description_Text and Notes are hidden from view, but their cells keep the values written
        ' above.
        DataGridViewEpicrise.Columns("Description_Text").Visible = False
        DataGridViewEpicrise.Columns("Notes").Visible = False

        ' FullGrpMass gets every PGROUP row sorted by name, with the name in column 0 and the id
        ' in column 1. lenGrpMass is the last index filled, or -1 when there are no groups.
        Dim myReader3 As Object = Nothing
        Dim myconnect3 As FbConnection = New FbConnection("data source=localhost; database=" & Dir_To_Connect_Tune & "; charset=win1251; user id=surgeon; password=DB_PASSWORD")
        Dim SqlCommand3 As FbCommand = New FbCommand("SELECT NAME, IND FROM PGROUP ORDER BY NAME;")
        myconnect3.Open()
        SqlCommand3.Connection = myconnect3
        myReader3 = SqlCommand3.ExecuteReader

        Do While myReader3.Read
            FullGrpMass(i, 0) = myReader3(0)
            FullGrpMass(i, 1) = myReader3(1)
            i += 1
        Loop
        lenGrpMass = i - 1
        i = 0
        SqlCommand3.Dispose()
        myconnect3.Close()
        myconnect3.Dispose()
    End Sub

    ''' <summary>
    ''' Passes each non-null cell of the NAME, FIRSTNAME and PATNAME columns of the patient grid
    ''' through MainForm.Chek_String and writes the result back, one column at a time.
    ''' </summary>
    Sub Chek_Table_pacient()
        DataGridViewPacients.ClearSelection()
        ' The Exit For at i = RowsCount stops each loop at the last row, which is RowsCount - 1.
        Dim RowsCount As Integer = DataGridViewPacients.Rows.Count
        Dim N = "NAME"
        For i = 0 To RowsCount Step 1
            If i = RowsCount Then
                Exit For
            Else
                If IsDBNull(DataGridViewPacients(N, i).Value) = False Then
                    DataGridViewPacients(N, i).Value = MainForm.Chek_String(DataGridViewPacients(N, i).Value)
                End If
            End If
        Next
        N = "FIRSTNAME"
        For i = 0 To RowsCount Step 1
            If i = RowsCount Then
                Exit For
            Else
                If IsDBNull(DataGridViewPacients(N, i).Value) = False Then
                    DataGridViewPacients(N, i).Value = MainForm.Chek_String(DataGridViewPacients(N, i).Value)
                End If
            End If
        Next
        N = "PATNAME"
        For i = 0 To RowsCount Step 1
            If i = RowsCount Then
                Exit For
            Else
                If IsDBNull(DataGridViewPacients(N, i).Value) = False Then
                    DataGridViewPacients(N, i).Value = MainForm.Chek_String(DataGridViewPacients(N, i).Value)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Both this handler and FormEpicrisis_closing handle FormClosing, so both run on each close.
    ''' </summary>
    Private Sub FormEpicrisis_close(sender As Object, e As EventArgs) Handles Me.FormClosing
        Timerword.Enabled = False
    End Sub
    Private Sub FormEpicrisis_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub FormEpicrisis_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The font size and header height scale by MainForm.FontCoeff; with a coefficient of 1.2
        ' the font becomes 9.9 points and the header 36 pixels.
        Me.Font = New Font(Me.Font.Name, 8.25 * MainForm.FontCoeff, FontStyle.Regular)
        ' Centres the form on the primary screen: a 1920-pixel-wide screen and an 800-pixel-wide
        ' form give a left edge of 560.
        Me.SetDesktopLocation(Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
        DataGridViewEpicrise.ColumnHeadersHeight = 30 * MainForm.FontCoeff
        ' Collapses row 7 of the layout panel to zero height.
        TableLayoutPanel1.RowStyles(7).Height = 0
        TimerBlinkButton.Enabled = True

        ' If reading the TextSize setting throws, TTFount falls back to 6.
        Try
            TTFount = My.Settings.TextSize
        Catch ex As Exception
            TTFount = 6
        End Try
        LabelDisp.Text = 99
        ' The registry read defaults to "NO" when the value is missing. Either that default or a
        ' missing baseuser.fdb under the stored Base path makes the form sound an alert, report an
        ' error and close.
        Soft_Version = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\ScreenReport\1.0\UserSetting", "Soft", "NO")
        If Soft_Version = "NO" Or File.Exists(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & Soft_Version & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb") = False Then
            MainForm.PlayAudioPung()
            MainForm.MessageGenerator("Error No Select", "")
            Me.Close()
        Else
            Dim BaseUser
            BaseUser = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\WELSAVEX\" & Soft_Version & "\1.0\Path", "Base", Nothing) & "\base\baseuser.fdb"


            ' When GetPacients returns False, MainForm.ibReg(1) is called and the form closes.
            ' Otherwise the name cells go through Chek_Table_pacient, the IND column is hidden and
            ' the headers of columns 1 to 4 are blanked.
            If GetPacients(BaseUser, "SELECT IND, NAME, FIRSTNAME, PATNAME, BIRTHDATE FROM PACIENT", DataGridViewPacients) = False Then
                MainForm.ibReg(1)
                Me.Close()
            Else
                Chek_Table_pacient()
                DataGridViewPacients.Columns("IND").Visible = False
                DataGridViewPacients.Columns(1).HeaderText = ""
                DataGridViewPacients.Columns(2).HeaderText = ""
                DataGridViewPacients.Columns(3).HeaderText = ""
                DataGridViewPacients.Columns(4).HeaderText = ""
            End If
        End If
        ' Runs on every path through Load, with the value 99 set in LabelDisp.Text above.
        ChekTabel(LabelDisp.Text, Nothing, 0, True)
    End Sub

    ''' <summary>
    ''' Clearing the columns as well as the rows leaves the epicrisis grid with no columns, so
    ''' GetEpicris can add its own set again on a later call.
    ''' </summary>
    Private Sub FormEpicrisis_closing(sender As Object, e As EventArgs) Handles Me.FormClosing
        ButtonExportMedEpicris.Enabled = False
        ButtonExportProduktEpicris.Enabled = False
        DataGridViewEpicrise.Rows.Clear()
        DataGridViewEpicrise.Columns.Clear()
        MainForm.PlayAudioFormGo()
        MainForm.TopMost = True
    End Sub

    ''' <summary>
    ''' The loading is not done here. The load panel is shown, every epicrisis row is hidden and the
    ''' patient grid is disabled before TimerStartLoadEpicris is enabled, so no other patient can be
    ''' double-clicked while the load is pending.
    ''' </summary>
    Private Sub DataGridViewPacients_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewPacients.CellDoubleClick
        LoadPanel.Visible = True

        For i = 0 To DataGridViewEpicrise.Rows.Count - 1 Step 1
            DataGridViewEpicrise.Rows(i).Visible = False
        Next
        DataGridViewPacients.Enabled = False
        TimerStartLoadEpicris.Enabled = True
    End Sub

End Class
