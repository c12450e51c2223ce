''' <summary>
''' The epicrisis export into the report's table: patient 1 on 15.01.2024 has findings in every
''' band (medical 0.31 / 0.425 / 0.82, food Apfel 0.35, Karotte 0.42, Zimt 1.25).
''' </summary>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' The form under test, opened on patient 1 in the constructor and closed in Dispose. xUnit
    ''' builds a new instance of the class for each test, so each test gets its own form.
    ''' </summary>
    Private ReadOnly Epi As FormEpicrisis

    ''' <summary>
    ''' The colour settings are written before the form opens, so exports use the default colouring
    ''' unless a test overwrites the registry. The report then starts on the patient's findings of
    ''' 15.01.2024, with a threshold high enough to show all of them.
    ''' </summary>
    Public Sub New()
        Fresh()
        Global.ScreenReport.My.MySettings.Default.DefaultColor = True
        My.Computer.Registry.SetValue(Key, "FoodlistColors", "False")
        Epi = PatientTests.EpicrisisOn(1, "Müller Anna (Maria) ")
        OnDate(New Date(2024, 1, 15), 100)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Epi.Close()
    End Sub

    ''' <summary>
    ''' Setting TrackBar.Value from code does not raise Scroll, so the handler is invoked by name to
    ''' apply the threshold. The date is then matched as a Date against the combo items, and First
    ''' throws if the patient has no findings on that day.
    ''' </summary>
    Private Sub OnDate(day As Date, threshold As Integer)
        Epi.TrackBarDisp.Value = threshold
        Click(Epi, "TrackBarDisp_Scroll")
        Epi.ComboBoxDate.SelectedIndex = Enumerable.Range(0, Epi.ComboBoxDate.Items.Count).First(Function(i) CDate(Epi.ComboBoxDate.Items(i)) = day)
    End Sub

    ''' <summary>
    ''' Takes the last table in the report, which is the one the export just appended, and lists all
    ''' its cells in document order.
    ''' </summary>
    Private Function Cells() As List(Of XElement)
        Return Report().Elements("table").Last().Descendants("cell").ToList()
    End Function

    ''' <summary>
    ''' Callers pass prefixes such as "0.31 ", and the trailing space keeps a longer value like
    ''' 0.315 from matching.
    ''' </summary>
    Private Shared Function CellStarting(cells As List(Of XElement), text As String) As XElement
        Return cells.First(Function(c) c.@text.StartsWith(text))
    End Function

    <Fact>
    Public Sub ExportMedical_WritesPatientRowGroupHeadersAndBandedFindings()
        Click(Epi, "ButtonExportMedEpicris_Click")
        Dim cells = Me.Cells()
        ' The patient row is written exactly once, not once per group or per finding.
        Assert.Equal(1, cells.Where(Function(c) c.@text = "Müller Anna (Maria) ").Count())
        Assert.Contains(cells, Function(c) c.@text = " - Organe" AndAlso c.@bold = "-1")
        ' The three findings lie in different bands, so their colour and bold attributes are
        ' checked against one another.
        Dim good = CellStarting(cells, "0.31 "), neutral = CellStarting(cells, "0.425 "), bad = CellStarting(cells, "0.82 ")
        Assert.Equal({"32768", "-1"}, {good.@color, good.@bold})
        Assert.Equal({"26367", "0"}, {neutral.@color, neutral.@bold})
        Assert.Equal({"255", "0"}, {bad.@color, bad.@bold})
        Assert.Equal(CStr(Epi.TTFount), bad.@size)
        Assert.All(bad.Elements("border"), Sub(b) Assert.Equal({"true", "5000268"}, {b.@visible, b.@color}))
        ' Food findings stay out of the medical export.
        Assert.DoesNotContain(cells, Function(c) c.@text.Contains("Apfel"))
    End Sub

    <Fact>
    Public Sub ExportMedical_ThresholdAndDateDecideWhatIsExported()
        ' With threshold 1 on another date, 0.75 is exported, while values of 1 or more and the
        ' findings of 15.01.2024 are left out.
        OnDate(New Date(2024, 3, 4), 1)
        Click(Epi, "ButtonExportMedEpicris_Click")
        Dim cells = Me.Cells()
        Assert.Contains(cells, Function(c) c.@text.StartsWith("0.75 "))
        Assert.DoesNotContain(cells, Function(c) c.@text.StartsWith("0.31 ") OrElse c.@text.StartsWith("1."))
    End Sub

    <Fact>
    Public Sub ExportMedical_NothingFound_LeavesReportAndSaysSo()
        ' Snapshot of the report file, to show that a refused export leaves it unchanged.
        Dim before = File.ReadAllText(Main.TempWordName)
        ' Threshold 0 leaves nothing to export, so the only result is a message box, which
        ' Answering confirms with OK.
        OnDate(New Date(2024, 1, 15), 0)
        Dim texts = Answering(Sub() Click(Epi, "ButtonExportMedEpicris_Click"), DialogResult.OK)
        Assert.Equal({ScreenReport.My.Resources.MyStrings.ErrorNoSelect_MsgBox}, texts)
        Assert.Equal(before, File.ReadAllText(Main.TempWordName))
    End Sub

    <Fact>
    Public Sub ExportFood_WritesBandHeadersCategoriesAndItemsWithoutCategory()
        Click(Epi, "ButtonExportProduktEpicris_Click")
        Dim cells = Me.Cells()
        Assert.Contains(cells, Function(c) c.@text = ScreenReport.My.Resources.MyStrings.Geeignet_Text)
        Assert.Contains(cells, Function(c) c.@text = ScreenReport.My.Resources.MyStrings.Ungeeignet_text)
        ' The category gets its own shaded cell, and the item cells below it carry no category
        ' text.
        Assert.Contains(cells, Function(c) c.@text = "Obst" AndAlso c.@shading = "10092543")
        Dim apple = cells.First(Function(c) c.@text.Contains("Apfel"))
        Assert.DoesNotContain("Obst", apple.@text)
        Assert.Equal("32768", apple.@color)
        Assert.Equal("255", cells.First(Function(c) c.@text.Contains("Zimt")).@color)
    End Sub

    <Fact>
    Public Sub ExportFood_LimitsAndColourNamesComeFromTheSettings()
        ' Finally restores the colour switch even if the export throws.
        My.Computer.Registry.SetValue(Key, "FoodlistColors", "True")
        My.Computer.Registry.SetValue(Key, "TextBoxMinNorn", "0.3")
        My.Computer.Registry.SetValue(Key, "TextBoxMaxNorn", "1.3")
        My.Computer.Registry.SetValue(Key, "FoodListGoodColor", "Blau")
        My.Computer.Registry.SetValue(Key, "FoodListNormalColor", "Violett")
        Try
            Click(Epi, "ButtonExportProduktEpicris_Click")
        Finally
            My.Computer.Registry.SetValue(Key, "FoodlistColors", "False")
        End Try
        Dim cells = Me.Cells()
        ' Zimt 1.25 and Karotte 0.42 both lie between the limits 0.3 and 1.3, and both take the
        ' colour named by FoodListNormalColor rather than FoodListGoodColor.
        Assert.Equal(CStr(Microsoft.Office.Interop.Word.WdColor.wdColorViolet), cells.First(Function(c) c.@text.Contains("Zimt")).@color)
        Assert.Equal(CStr(Microsoft.Office.Interop.Word.WdColor.wdColorViolet), cells.First(Function(c) c.@text.Contains("Karotte")).@color)
        Assert.DoesNotContain(cells, Function(c) c.@color = CStr(Microsoft.Office.Interop.Word.WdColor.wdColorBlue) AndAlso c.@text.Contains("Karotte"))
    End Sub

    <Fact>
    Public Sub Preview_OpensReportThroughExplorer_FormComesBack()
        ' The preview starts Timerword. The test waits up to 6 s for the timer to switch itself
        ' off and the form to be restored, then waits for the log file named by EXPLORER_LOG to
        ' record the report path.
        Click(Epi, "ButtonVorschau_Click")
        Assert.True(Epi.Timerword.Enabled)
        Pump(6000, Function() Not Epi.Timerword.Enabled)
        Assert.Equal(FormWindowState.Normal, Epi.WindowState)
        Pump(2000, Function() File.Exists(Environment.GetEnvironmentVariable("EXPLORER_LOG")))
        Assert.Contains(Main.TempWordName, File.ReadAllText(Environment.GetEnvironmentVariable("EXPLORER_LOG")))
    End Sub

End Class
