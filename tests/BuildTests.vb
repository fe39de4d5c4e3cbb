Imports Coancestry

Public Class BuildTests

    ' Two loci: two equal alleles, then three alleles 0.5, 0.25, 0.25.
    Private Function ExclusionProject() As String
        ' Each test starts from a project in a new folder, and the assertion fails the test at
        ' once if OpenProject refuses these files.
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "FrequencyData.txt"), "1 2" & vbLf & "0.5 0.5" & vbLf & "1 2 3" & vbLf & "0.5 0.25 0.25" & vbLf)
        File.WriteAllText(Path.Combine(folder, "Parameters.txt"), "NumLoci 2" & vbLf & "NumIndividuals 2" & vbLf & "MaxNumAllele 3" & vbLf)
        File.WriteAllText(Path.Combine(folder, "RelatednessEstimates.txt"), "")
        Assert.True(MainForm.OpenProject(folder))
        Return folder
    End Function

    <Fact>
    Public Sub ExclusionProbabilityWritesEachLocusAndOpensTheView()
        UI.Run(Sub()
                   Dim folder As String = ExclusionProject()
                   Dim f As Form1 = MainForm()
                   f.ExclusionProbabilityToolStripMenuItem.PerformClick()
                   ' Fields are split on single spaces, so ExclusionProb.txt is expected to hold
                   ' one space between fields.
                   Dim rows()() As String = File.ReadAllLines(Path.Combine(folder, "ExclusionProb.txt")).Select(Function(l) l.Split(" "c)).ToArray
                   ' One row per locus, then the combined row checked below.
                   Assert.Equal(3, rows.Length)
                   ' PE1 = 1 - 2S2 + S3 + 2S4 - 3S5 - 2S2^2 + 3S2S3; two equal alleles: S2 = 0.5, S3 = 0.25,
                   ' S4 = 0.125, S5 = 0.0625, so PE1 = 0.1875 (= pq(1 - pq)).
                   Assert.Equal(0.1875, CDbl(Val(rows(0)(1))), 6)
                   ' Second locus: S2 = 0.375, S3 = 0.15625, S4 = 0.0703125, S5 = 0.033203125.
                   Assert.Equal(1 - 0.75 + 0.15625 + 0.140625 - 0.099609375 - 2 * 0.375 ^ 2 + 3 * 0.375 * 0.15625, CDbl(Val(rows(1)(1))), 6)
                   Assert.Equal("AllLoci-1", rows(2)(0))
                   ' In each of the three figure columns, the combined row must equal the product
                   ' of one minus each locus's figure. For PE1 that is (1 - 0.1875) × (1 -
                   ' 0.341796875) ≈ 0.534790.
                   For k As Integer = 1 To 3
                       Assert.Equal((1 - Val(rows(0)(k))) * (1 - Val(rows(1)(k))), Val(rows(2)(k)), 6)
                   Next
                   Assert.Equal("Exclusion Probability", Forms.Form5.Text)
                   ' The main form's table and the view's grid both hold the three rows; the
                   ' grid's blank new row is left out of the count.
                   Assert.Equal(3, f.myTable.Rows.Count)
                   Assert.Equal(3, Forms.Form5.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                   Forms.Form5.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheExclusionViewFiltersOnItsColumnsAndRefusesAGraph()
        UI.Run(Sub()
                   ExclusionProject()
                   MainForm.ExclusionProbabilityToolStripMenuItem.PerformClick()
                   Dim f5 As Form5 = Forms.Form5
                   f5.ComboBox1.SelectedItem = "PE1(1ParentKnown)"
                   ' Button1 applies the filter on the PE1 column from 0.1 to 0.2. Locus 2
                   ' (0.3418) and the combined row (0.5348) fall outside it.
                   f5.TextBox1.Text = "0.1" : f5.TextBox2.Text = "0.2" : f5.Button1.PerformClick()
                   ' PE1 is 0.1875 at locus 1 only.
                   Assert.Equal({"1"}, f5.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                   UI.Answer()
                   ' Button5 asks for a graph, but the view shows only the message checked below.
                   f5.Button5.PerformClick()
                   Assert.Equal({"No graph is available for the exclusion probabilities!"}, UI.Messages)
                   f5.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExclusionProbabilityReportsABadFrequencyFileAndLeavesNoFile()
        UI.Run(Sub()
                   Dim folder As String = ExclusionProject()
                   ' The project is already open, so the bad file is met only when the menu item
                   ' reads it. The "x" cannot be read as a frequency.
                   File.WriteAllText(Path.Combine(folder, "FrequencyData.txt"), "1 2" & vbLf & "0.5 x" & vbLf)
                   UI.Answer()
                   MainForm.ExclusionProbabilityToolStripMenuItem.PerformClick()
                   ' The error shows exactly one message, and no output file may be left behind.
                   Assert.Single(UI.Messages)
                   Assert.False(File.Exists(Path.Combine(folder, "ExclusionProb.txt")))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadListViewFileCountsRowsAndColumnsThenLoadsTheItems()
        UI.Run(Sub()
                   ListViewFileName = Path.Combine(NewFolder(), "data.txt")
                   ' Spaces, commas, tabs and slashes all separate fields, a run of separators
                   ' counts once, and the blank line is skipped. That gives two rows, the widest
                   ' holding five fields.
                   File.WriteAllText(ListViewFileName, "A1 1,2 3" & vbLf & vbLf & "B2" & vbTab & "4/5  6 7" & vbLf)
                   Dim cols, rows As Integer
                   Dim lv As New ListView
                   ' With True the file is only measured: rows and columns are set and the list
                   ' stays empty.
                   LoadListViewFile(lv, cols, rows, True)
                   Assert.Equal(2, rows) : Assert.Equal(5, cols) : Assert.Empty(lv.Items)
                   ' With False one item is loaded per line, with the first field as its text and
                   ' the rest as subitems.
                   LoadListViewFile(lv, cols, rows, False)
                   Assert.Equal(2, lv.Items.Count)
                   Assert.Equal({"B2", "4", "5", "6", "7"}, lv.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray)
                   File.WriteAllText(ListViewFileName, "")
                   UI.Answer()
                   ' An empty file gives zero rows and one "Empty file!" message.
                   LoadListViewFile(lv, cols, rows, True)
                   Assert.Equal(0, rows)
                   Assert.Equal({"Empty file!"}, UI.Messages)
               End Sub)
    End Sub

End Class
