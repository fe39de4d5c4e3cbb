Imports Coancestry

''' <summary>
''' Tests the View menu. This covers Form3 and Form10 showing the project's files, Form5 showing
''' each result file with its range filter, bar-chart, triangle and contour plots, summary
''' statistics in Form2, and the relatedness heat map. HandProject opens a project whose estimates
''' are written by hand, so expected means, variances and plot points can be worked out exactly.
''' Plot captures what a plotting click writes to the console, and the tests match curve text
''' against it. Dialogs the code opens modally are driven through UI.Answer actions, which post
''' their clicks with ClickLater.
''' </summary>
Public Class ViewTests

    ''' <summary>A project of three individuals with a relatedness file written by hand.</summary>
    Friend Shared Function HandProject() As String
        Dim folder As String = EngineTests.SmallProject()
        File.WriteAllText(Path.Combine(folder, "RelatednessEstimates.txt"),
                          "1,AA1,AA2,AAAA,0.1,0.2,0,0,0,0,0" & vbLf & "2,AA1,BB1,AABB,0.3,0.2,0,0,0,0,0" & vbLf & "3,AA2,BB1,AABB,0.5,0.5,0,0,0,0,0" & vbLf)
        Assert.True(MainForm.OpenProject(folder))
        Return folder
    End Function

    ''' <summary>
    ''' Finds the item with the given label, passing over the first skip matches, and returns its
    ''' cells after the label.
    ''' </summary>
    Private Function Row(ByVal lv As ListView, ByVal label As String, Optional ByVal skip As Integer = 0) As String()
        Return lv.Items.Cast(Of ListViewItem).Where(Function(i) i.Text = label).Skip(skip).First.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text).ToArray
    End Function

    ''' <summary>
    ''' Leaves out the grid's placeholder row for new entries.
    ''' </summary>
    Private Function VisibleRows(ByVal grid As DataGridView) As Integer
        Return grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
    End Function

    <Fact>
    Public Sub ViewDataItemsShowTheProjectsFiles()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Dim folder As String = EngineTests.SmallProject()
                   Assert.True(f.OpenProject(folder))
                   f.GenotypeToolStripMenuItem.PerformClick()
                   Assert.Equal(3, Forms.Form3.ListView1.Items.Count)
                   ' Five columns: the name plus two loci × two alleles.
                   Assert.Equal(5, Forms.Form3.ListView1.Columns.Count)
                   Assert.Equal("BB1", Forms.Form3.ListView1.Items(2).Text)
                   f.AnalysisParametersToolStripMenuItem.PerformClick()
                   ' Form10 shows Parameters.txt exactly as it is on disk.
                   Assert.Equal(File.ReadAllText(Path.Combine(folder, "Parameters.txt")), Forms.Form10.TextBox1.Text)
                   UI.Answer()
                   f.GenotypingErrorRateToolStripMenuItem.PerformClick()
                   ' The menu item gives a single message, and that message names ErrorRates.txt.
                   Assert.Contains("ErrorRates.txt", UI.Messages.Single)
                   f.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewResultsItemsShowEachFileInForm5()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Dim folder As String = EngineTests.SmallProject(20)
                   Assert.Equal(0, EngineTests.RunEngine(folder))
                   Assert.True(f.OpenProject(folder))
                   ' Each value is the expected Form5 caption, then a space, then the file the
                   ' item shows.
                   Dim items As New Dictionary(Of ToolStripMenuItem, String) From {
                       {f.RelatednessToolStripMenuItem, "Relatedness Point Estimates RelatednessEstimates.txt"}, {f.RelatednessCI95ToolStripMenuItem, "Relatedness CI95 RelatednessCI95.Txt"},
                       {f.Δ7ToolStripMenuItem, "Delta7 Point Estimates Delta7Estimates.txt"}, {f.Δ7CI95ToolStripMenuItem, "Delta7 CI95 Delta7CI95.txt"},
                       {f.Δ8EstimatesToolStripMenuItem, "Delta8 Point Estimates Delta8Estimates.txt"}, {f.Δ8CI95ToolStripMenuItem, "Delta8 CI95 Delta8CI95.txt"},
                       {f.FEstimatesToolStripMenuItem, "Inbreeding Point Estimates InbreedingEstimates.txt"}, {f.FCI95ToolStripMenuItem, "Inbreeding CI95 InbreedingCI95.txt"},
                       {f.Δ7Δ8EstimatesToolStripMenuItem, "Delta7 & Delta8 Point Estimates Delta7Delta8Estimates.txt"},
                       {f.Δ19EstimatesToolStripMenuItem, "Delta1-Delta9 Point Estimates Delta19Estimates.Txt"}, {f.Δ19CI95ToolStripMenuItem, "Delta1-Delta9 CI95 Delta19CI95.Txt"}}
                   For Each item As KeyValuePair(Of ToolStripMenuItem, String) In items
                       item.Key.PerformClick()
                       Dim file As String = item.Value.Split(" "c).Last
                       ' For "Relatedness CI95 RelatednessCI95.Txt", the file is
                       ' "RelatednessCI95.Txt" and the caption is the text before the final space,
                       ' "Relatedness CI95".
                       Assert.Equal(item.Value.Substring(0, item.Value.Length - file.Length - 1), Forms.Form5.Text)
                       Dim lines()() As String = IO.File.ReadAllLines(Path.Combine(folder, file)).Select(Function(l) l.Split(","c)).ToArray
                       Assert.Equal(lines(0).Length, f.myTable.Columns.Count)
                       ' One grid row for each file line means the files carry no header line.
                       Assert.Equal(lines.Length, VisibleRows(Forms.Form5.DataGridView1))
                       ' Val reads the leading number of the first row's last field, which is then
                       ' compared with the table's parsed value.
                       Assert.Equal(CDbl(Val(lines(0).Last)), CDbl(f.myTable.Rows(0).ItemArray.Last))
                       Assert.All(f.myTable.Columns.Cast(Of DataColumn), Sub(c) Assert.Matches("^[A-Za-z0-9_]+$", c.ColumnName))
                   Next
                   ' By this point myTable holds the file of the last item shown.
                   Assert.Equal("D9DyadML_H", f.myTable.Columns(f.myTable.Columns.Count - 1).ColumnName)
                   f.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub Form5FiltersARangeAndShowsAllAgain()
        UI.Run(Sub()
                   HandProject()
                   MainForm.RelatednessToolStripMenuItem.PerformClick()
                   Dim f5 As Form5 = Forms.Form5
                   f5.ComboBox1.SelectedItem = "TrioML"
                   ' The bounds are given high first. TrioML 0.3 and 0.5 fall between 0.2 and 0.6
                   ' while 0.1 does not, so the order of the bounds does not matter.
                   f5.TextBox1.Text = "0.6" : f5.TextBox2.Text = "0.2"
                   f5.Button1.PerformClick()
                   Assert.Equal(2, VisibleRows(f5.DataGridView1))
                   f5.Button2.PerformClick()
                   Assert.Equal(3, VisibleRows(f5.DataGridView1))
                   ' With one bound empty, the filter is refused and all three rows stay.
                   f5.TextBox2.Text = ""
                   UI.Answer()
                   f5.Button1.PerformClick()
                   Assert.Equal({"The range of values not set!"}, UI.Messages)
                   Assert.Equal(3, VisibleRows(f5.DataGridView1))
                   MainForm.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub AFilteredTablePlotsTheRowsItShows()
        UI.Run(Sub()
                   HandProject()
                   MainForm.RelatednessToolStripMenuItem.PerformClick()
                   Dim f5 As Form5 = Forms.Form5, f8 As Form8 = Forms.Form8
                   f5.ComboBox1.SelectedItem = "TrioML"
                   f5.TextBox1.Text = "0.2" : f5.TextBox2.Text = "0.6" : f5.Button1.PerformClick()
                   ' The action picks the first option and the first estimator, then posts the OK
                   ' click.
                   UI.Answer(New Action(Of Form)(Sub(dialog)
                                                     f8.RadioButton1.Checked = True
                                                     f8.ListBox1.ClearSelected() : f8.ListBox1.SetSelected(0, True)
                                                     ClickLater(f8.Button1)
                                                 End Sub))
                   ' Only the two filtered rows are plotted, renumbered 1 and 2.
                   Assert.Contains("Curve 1 (2 points): (1, 0.3) (2, 0.5)", Plot(Sub() f5.Button5.PerformClick()))
                   MainForm.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub SummaryStatisticsGiveMeansVariancesCorrelationsAndPopulations()
        UI.Run(Sub()
                   HandProject()
                   MainForm.RelatednessToolStripMenuItem.PerformClick()
                   UI.Answer("Yes")
                   Forms.Form5.Button4.PerformClick()
                   Dim lv As ListView = Forms.Form2.ListView1
                   ' TrioML 0.1 0.3 0.5: mean 0.3, variance 0.35/3 - 0.09; Wang 0.2 0.2 0.5: mean 0.3,
                   ' variance 0.11 - 0.09; covariance 0.11 - 0.09, so r = 0.02 / sqrt(0.02667 * 0.02).
                   Assert.Equal({"0.30000", "0.30000", "0.00000"}, Row(lv, "Mean").Take(3).ToArray)
                   ' Variances divide by n, not n − 1, as the worked figures in the comment above
                   ' show.
                   Assert.Equal({"0.02667", "0.02000"}, Row(lv, "Variance").Take(2).ToArray)
                   ' The row labelled Wang holds correlations: with TrioML 0.86603, and with
                   ' itself 1.
                   Assert.Equal({"0.86603", "1.00000"}, Row(lv, "Wang").Take(2).ToArray)
                   ' A column with no variance correlates 0.
                   Assert.Equal("0.00000", Row(lv, "LynchLi")(0))
                   ' Populations AAAA (dyad 1) and AABB (dyads 2 and 3: TrioML 0.3 and 0.5).
                   Assert.Equal({"Pop2=BB"}, lv.Items.Cast(Of ListViewItem).Where(Function(i) i.Text = "Pop1=AA").Skip(1).First.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text).ToArray)
                   Assert.Equal("n=2", lv.Items.Cast(Of ListViewItem).Last(Function(i) i.Text.StartsWith("n=")).Text)
                   ' The third block belongs to population AABB: mean (0.3 + 0.5) / 2 = 0.4, and
                   ' variance (0.1² + 0.1²) / 2 = 0.01.
                   Assert.Equal("0.40000", Row(lv, "Mean", 2)(0))
                   Assert.Equal("0.01000", Row(lv, "Variance", 2)(0))
                   MainForm.CloseProject()
               End Sub)
    End Sub

    ''' <summary>
    ''' The Finally restores the console even when the click throws, so later output is not
    ''' swallowed.
    ''' </summary>
    Friend Shared Function Plot(ByVal draw As Action) As String
        Dim out As New StringWriter, old As TextWriter = Console.Out
        Console.SetOut(out)
        Try
            draw()
        Finally
            Console.SetOut(old)
        End Try
        Return out.ToString
    End Function

    <Fact>
    Public Sub TheBarChartDialogRefusesEmptyAndUnavailableChoicesThenPlots()
        UI.Run(Sub()
                   HandProject()
                   MainForm.RelatednessToolStripMenuItem.PerformClick()
                   Dim f8 As Form8 = Forms.Form8
                   ' Answers are used one per modal window, in order. The first dialog has no
                   ' estimator selected, the second selects LynchLi, whose values are all zero,
                   ' and the third plots TrioML. Each refusal's message box is closed with OK.
                   UI.Answer(New Action(Of Form)(Sub(dialog)
                                                     f8.RadioButton1.Checked = True
                                                     ClickLater(f8.Button1)
                                                 End Sub), "OK",
                             New Action(Of Form)(Sub(dialog)
                                                     f8.ListBox1.SetSelected(2, True)
                                                     ClickLater(f8.Button1)
                                                 End Sub), "OK",
                             New Action(Of Form)(Sub(dialog)
                                                     f8.ListBox1.ClearSelected() : f8.ListBox1.SetSelected(0, True)
                                                     ClickLater(f8.Button1)
                                                 End Sub))
                   Dim text As String = Plot(Sub() Forms.Form5.Button5.PerformClick())
                   ' Messages also records the dialog windows' own titles, so only the texts with
                   ' "!" are kept.
                   Assert.Equal({"No valid selection has been made about estimators to plot!", "Estimates unavailable from estimator 3, LynchLi!"}, UI.Messages.Where(Function(m) m.Contains("!")))
                   Assert.Contains("DPlot: Relatedness Bar Chart", text)
                   ' All three TrioML values are drawn.
                   Assert.Contains("Curve 1 (3 points): (1, 0.1) (2, 0.3) (3, 0.5)", text)
                   MainForm.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheTriangleAndContourPlotsTakeDelta7AndDelta8()
        UI.Run(Sub()
                   Dim folder As String = EngineTests.SmallProject(0)
                   Assert.Equal(0, EngineTests.RunEngine(folder))
                   Assert.True(MainForm.OpenProject(folder))
                   MainForm.Δ7Δ8EstimatesToolStripMenuItem.PerformClick()
                   Dim f9 As Form9 = Forms.Form9
                   UI.Answer(New Action(Of Form)(Sub(dialog)
                                                     ' The estimator at index 1 has no Delta estimates,
                                                     ' so the first attempt is refused.
                                                     f9.ListBox1.SetSelected(1, True)
                                                     ClickLater(f9.Button1)
                                                 End Sub), "OK",
                             New Action(Of Form)(Sub(dialog)
                                                     f9.ListBox1.ClearSelected() : f9.ListBox1.SetSelected(0, True)
                                                     ClickLater(f9.Button1)
                                                 End Sub))
                   Dim text As String = Plot(Sub() Forms.Form5.Button5.PerformClick())
                   Assert.Contains("Estimates unavailable from the selected estimator!", UI.Messages)
                   Assert.Contains("Curve 1 (3 points): (50, 50) (0, 0) (0, 0)", text)
                   ' The contour plot: Delta7, Delta8 and 1 - Delta7 - Delta8 of each dyad.
                   UI.Answer(New Action(Of Form)(Sub(dialog)
                                                     f9.RadioButton2.Checked = True
                                                     f9.ListBox1.SelectedIndex = 0
                                                     ClickLater(f9.Button1)
                                                 End Sub))
                   text = Plot(Sub() Forms.Form5.Button5.PerformClick())
                   Assert.Contains("Contour Plot for TrioML estimator", text)
                   ' Each point's three values sum to 1: 0.5 + 0.5 + 0, and 0 + 0 + 1.
                   Assert.Contains("Curve 1 (3 points): (0.5, 0.5, 0) (0, 0, 1) (0, 0, 1)", text)
                   MainForm.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheHeatMapFillsBothHalvesAndChecksItsBoxes()
        UI.Run(Sub()
                   Dim folder As String = NewFolder()
                   ' Only the parameters the heat map reads are written: 4 individuals and their 6
                   ' dyads.
                   File.WriteAllText(Path.Combine(folder, "Parameters.txt"), "NumLoci 1" & vbLf & "NumIndividuals 4" & vbLf & "AllDyads 1" & vbLf & "NumberofDyads 6" & vbLf & "RMethod 1 1 1 1 1 1 1" & vbLf)
                   Dim r() As String = {"0.1", "0.2", "0.3", "0.4", "0.5", "0.6"}, pairs() As String = {"1,2", "1,3", "1,4", "2,3", "2,4", "3,4"}
                   ' For k = 0, the pair "1,2" becomes "I1,I2", giving the line
                   ' "1,I1,I2,IIII,0.1,0,0,0,0,0,0".
                   File.WriteAllLines(Path.Combine(folder, "RelatednessEstimates.txt"), Enumerable.Range(0, 6).Select(Function(k) (k + 1) & ",I" & pairs(k).Replace(",", ",I") & ",IIII," & r(k) & ",0,0,0,0,0,0"))
                   Assert.True(MainForm.OpenProject(folder))
                   Assert.True(MainForm.RelatednessPlotToolStripMenuItem.Enabled)
                   MainForm.TriadicToolStripMenuItem.PerformClick()
                   Dim cells As New Dictionary(Of String, String)
                   ' Each map area's title holds a cell as "(x, y) : value".
                   For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Forms.RelatednessGraph.WinChartViewer1.ImageMap, "title='\((\d+), (\d+)\) : ([0-9.]+)'")
                       cells(m.Groups(1).Value & "-" & m.Groups(2).Value) = m.Groups(3).Value
                   Next
                   ' 12 cells means six pairs drawn in both halves, with no diagonal cells.
                   Assert.Equal(12, cells.Count)
                   Assert.Equal("0.1000", cells("1-2")) : Assert.Equal("0.1000", cells("2-1"))
                   ' Cell 4-3 is the pair 3 and 4 with 0.6, and cell 3-2 is the pair 2 and 3 with
                   ' 0.4.
                   Assert.Equal("0.6000", cells("4-3")) : Assert.Equal("0.4000", cells("3-2"))
                   Assert.False(cells.ContainsKey("2-2"))
                   Dim g As RelatednessGraph = Forms.RelatednessGraph
                   UI.Answer()
                   ' Three refusals: a start of 0 is out of range, a start of 3 showing 3
                   ' individuals would end at 5 of 4, and "x" is not an integer.
                   g.TextBox1.Text = "0" : g.Button2.PerformClick()
                   g.TextBox1.Text = "3" : g.TextBox3.Text = "3" : g.Button2.PerformClick()
                   g.TextBox1.Text = "x" : g.Button2.PerformClick()
                   Assert.Equal({"The starting individual on X axis out of the range [1, 4]!",
                                 "The last individual to show on X axis, 5, is greater than the total number of individuals, 4!",
                                 "The input for the starting individual on X axis is not an integer!"}, UI.Messages)
                   ' X from 2, Y from 1: the colour scale leaves out the self-cells 2-2 and 3-3 alone.
                   g.TextBox1.Text = "2" : g.TextBox2.Text = "1" : g.TextBox3.Text = "3" : g.Button2.PerformClick()
                   ' zMin and zMax are private fields, so they are read by reflection.
                   Dim scale = Function(name As String) CDbl(GetType(RelatednessGraph).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g))
                   ' X runs over 2 to 4 and Y over 1 to 3. That window holds cell 2-1 at 0.1 and
                   ' cell 4-3 at 0.6, the lowest and highest values.
                   Assert.Equal(0.1, scale("zMin"), 6) : Assert.Equal(0.6, scale("zMax"), 6)
                   MainForm.CloseProject()
               End Sub)
    End Sub

End Class
