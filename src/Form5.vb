''' <summary>
''' Lets the user filter, summarize and chart the rows of Form1.myTable as they are shown in
''' DataGridView1. Button1 narrows the grid to a value range on one column and Button2 restores the
''' full table. Button4 makes one pass over the visible rows to compute means, variances, an
''' optional MSE against the last column, a correlation triangle and optional per-group blocks, and
''' writes them to Form2.ListView1. Button5 uses Form5ListviewIndex to choose between a 2D chart,
''' set up in Form8, and 3D charts, set up in Form9; all of them read the same grid. Because every
''' feature reads the grid rather than the table, a range filter also limits what is summarized and
''' plotted.
''' </summary>
Public Class Form5

    Public workTable As DataTable
    ''' <summary>
    ''' Shows only the rows whose selected ComboBox1 column lies in the closed range set by the two
    ''' text boxes, in either order. For example, entering 0.5 and 0.1 gives t1 = 0.1 and t2 = 0.5.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' If either box is blank, nothing is parsed and the grid keeps its current source.
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("The range of values not set!", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If
        Dim t1, t2 As Double
        ' CDbl throws on text that is not a number; the message is shown and the grid is left as
        ' it was.
        Try
            t1 = Math.Min(CDbl(TextBox1.Text), CDbl(TextBox2.Text))
            t2 = Math.Max(CDbl(TextBox1.Text), CDbl(TextBox2.Text))
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
            Exit Sub
        End Try

        ' DoEvents lets the label repaint before the view is rebuilt.
        Label1.Text = "Loading!"
        Label1.Visible = True
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim filter As String
        ' The column name goes in brackets (with \ and ] escaped), so that any name works there.
        Dim Column As String = "[" & CStr(ComboBox1.SelectedItem).Replace("\", "\\").Replace("]", "\]") & "]"
        ' Both bounds are inclusive. For a column X with t1 = 0.1 and t2 = 0.5, the filter is
        ' "[X]>='0.1' and [X]<='0.5'".
        filter = Column & ">='" & CStr(t1) & "' and " & Column & "<='" & CStr(t2) & "'"
        ' A new DataView is layered over Form1.myTable with no sort order, so the table itself is
        ' never changed and Button2 can show it again.
        DataGridView1.DataSource = New DataView(Form1.myTable, filter, "", DataViewRowState.CurrentRows)

        Label1.Visible = False
    End Sub

    ''' <summary>
    ''' Undoes Button1 by binding the grid straight to the full table again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Me.DataGridView1.DataSource = Form1.myTable
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the action buttons so that no new work starts while closing, and closes the summary
    ''' window. It also sends the FileExit command to the plotting program, but only when
    ''' DPlot_Start sets nHandle to 1. The close itself is never cancelled here.
    ''' </summary>
    Private Sub Form5_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Label1.Text = "Closing!"
        Label1.Visible = True

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Button1.Visible = False
        Button2.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Form2.Close()
        Dim nHandle As Integer
        DPlot_Start(1, nHandle)
        If nHandle = 1 Then
            DPlot_Command(0, "[FileExit()]")
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Computes the statistics in one pass over the grid rows, keeping running sums of values and
    ''' cross products, and turns them into moments afterwards. Choosing Cancel stops before any
    ''' work. Choosing Yes also keeps separate sums for each group key.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ByPopulation As Boolean
        Dim res As DialogResult = MessageBox.Show("Calculate summary statistics for each population as well?", "Inquiry", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If res = DialogResult.Cancel Then
            Exit Sub
        ElseIf res = DialogResult.Yes Then
            ByPopulation = True
        Else
            ByPopulation = False
        End If

        Label1.Text = "Calculating!"
        Label1.Visible = True

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' NumCol is the index of the last column. StartCol skips the leading label columns: it is
        ' 1 when Form5ListviewIndex is 27 and 4 otherwise.
        Dim NumCol As Integer = DataGridView1.ColumnCount - 1
        Dim NumRow As Integer = DataGridView1.RowCount
        Dim StartCol As Integer
        If Form5ListviewIndex = 27 Then
            StartCol = 1
        Else
            StartCol = 4
        End If
        ' sum2 fills only its lower triangle (l <= j), which is the only part read later. sum3
        ' stops at NumCol - 1 because the last column is the reference for the MSE.
        Dim sum(NumCol) As Double, sum2(NumCol, NumCol) As Double, sum3(NumCol - 1) As Double
        ' PupNum = -1 means no group has been seen yet. Each group is the last dimension of its
        ' arrays, because ReDim Preserve can only grow the last dimension.
        Dim PupNum = -1
        Dim Pup(0) As String, PupSize(0) As Integer, PupBySum(NumCol, 0) As Double, PupBySum2(NumCol, 0) As Double, PupBySum3(NumCol - 1, 0) As Double

        Dim x(NumCol) As Double, TempPup As String
        For i As Integer = 0 To NumRow - 1
            For j As Integer = StartCol To NumCol
                ' x is reused for every row; only slots StartCol to NumCol are filled and read.
                x(j) = CDbl(DataGridView1.Rows(i).Cells(j).Value)

                sum(j) += x(j)
                For l As Integer = StartCol To j
                    sum2(j, l) += x(j) * x(l)
                Next
            Next

            ' Each column before the last adds its squared difference from the last column. For
            ' example, a value of 0.30 against a reference of 0.25 adds 0.0025.
            If SimulateGenotype Then
                For j As Integer = StartCol To NumCol - 1
                    sum3(j) += (x(j) - x(NumCol)) ^ 2
                Next
            End If

            If ByPopulation Then
                ' The group key is the first two characters of column 0 when the index is 27, and
                ' the whole of column 3 otherwise. In the second case the output later splits the
                ' key into two 2-character parts, so the key needs at least four characters.
                If Form5ListviewIndex = 27 Then
                    TempPup = CStr(DataGridView1.Rows(i).Cells(0).Value.Substring(0, 2))
                Else
                    TempPup = CStr(DataGridView1.Rows(i).Cells(3).Value)
                End If
                Dim id As Integer = -1 'not found
                ' This is a linear search over the groups seen so far. Groups therefore appear in
                ' the output in the order of their first row.
                For j As Integer = 0 To PupNum
                    If TempPup = Pup(j) Then id = j : Exit For
                Next
                If id = -1 Then
                    PupNum += 1
                    ' A new group gets a zeroed slot, and Preserve keeps the totals already
                    ' collected for the earlier groups.
                    ReDim Preserve PupBySum(NumCol, PupNum), PupBySum2(NumCol, PupNum), PupBySum3(NumCol - 1, PupNum)
                    ReDim Preserve Pup(PupNum), PupSize(PupNum)
                    Pup(PupNum) = TempPup
                    id = PupNum
                End If

                PupSize(id) += 1
                For j As Integer = StartCol To NumCol
                    PupBySum(j, id) += x(j)
                    ' Only squares are kept for each group, not cross products. The group blocks
                    ' therefore show means and variances but no correlations.
                    PupBySum2(j, id) += x(j) ^ 2
                Next
                If SimulateGenotype Then
                    For j As Integer = StartCol To NumCol - 1
                        PupBySum3(j, id) += (x(j) - x(NumCol)) ^ 2
                    Next
                End If
            End If
        Next

        ' The output list is rebuilt from scratch. The header of its first column carries the row
        ' count, and each statistic column gets its own header.
        ToolTip1.SetToolTip(Form2.ListView1, "Double click to copy")
        With Form2.ListView1
            .Columns.Clear()
            .Items.Clear()
            .Columns.Add("n=" & NumRow.ToString, 100)
            For i As Integer = StartCol To NumCol
                .Columns.Add(DataGridView1.Columns(i).Name, 100)
                ' Turns the sums into means and sum2 into E[xy] in place. With zero rows, Double
                ' division gives NaN instead of throwing.
                sum(i) = sum(i) / NumRow
                For j As Integer = StartCol To i
                    sum2(i, j) = sum2(i, j) / NumRow
                Next
            Next
            AddListVewItem(Form2.ListView1, "Mean", sum, StartCol)
            Dim S(NumCol) As Double
            For i As Integer = StartCol To NumCol
                ' The population variance is E[x²] − mean², divided by n rather than n − 1. For
                ' the values 1 and 3, the mean is 2, E[x²] is 5 and the variance is 1.
                S(i) = sum2(i, i) - sum(i) ^ 2
            Next
            AddListVewItem(Form2.ListView1, "Variance", S, StartCol)
            If SimulateGenotype Then
                For i As Integer = StartCol To NumCol - 1
                    sum3(i) = sum3(i) / NumRow
                Next
                AddListVewItem(Form2.ListView1, "MSE", sum3, StartCol)
            End If

            Dim lst As ListViewItem
            lst = New ListViewItem(" ")
            .Items.Add(lst)
            Dim lstCorrelation As ListViewItem
            lstCorrelation = New ListViewItem("Correlation Coef")
            For i As Integer = StartCol To NumCol
                lstCorrelation.SubItems.Add(DataGridView1.Columns(i).Name)
            Next
            .Items.Add(lstCorrelation)
            For i As Integer = StartCol To NumCol
                ' Shrinking S to length i + 1 makes AddListVewItem print only columns StartCol to
                ' i, which lays the correlations out as a lower triangle. For example, with
                ' StartCol = 4 and i = 5, it prints two values.
                ReDim S(i)
                For j As Integer = StartCol To i
                    ' d is the product of the two variances. A column with zero variance therefore
                    ' gets a coefficient of 0 instead of a division by zero.
                    Dim d As Double = (sum2(i, i) - sum(i) ^ 2) * (sum2(j, j) - sum(j) ^ 2)
                    If d <> 0.0 Then
                        S(j) = (sum2(i, j) - sum(i) * sum(j)) / Math.Sqrt(d)
                    Else
                        S(j) = 0.0
                    End If
                Next
                AddListVewItem(Form2.ListView1, DataGridView1.Columns(i).Name, S, StartCol)
            Next

            If ByPopulation Then
                ' Group blocks are written only when there are at least two groups; a single group
                ' would repeat the overall figures.
                If PupNum > 0 Then
                    lst = New ListViewItem(" ")
                    .Items.Add(lst)
                    ' S was shrunk by the correlation loop and gets its full length back here. sum
                    ' is reused for each group's means, because the overall means have already
                    ' been printed.
                    ReDim S(NumCol)
                    Dim r() As Double
                    ReDim r(NumCol - 1)
                    For s1 As Integer = 0 To PupNum
                        If Form5ListviewIndex = 27 Then
                            lst = New ListViewItem("Pop=" & Pup(s1))
                            lst.BackColor = Color.Beige
                            .Items.Add(lst)
                        Else
                            ' Shows the first two characters and the next two characters of the
                            ' key as two separate population labels.
                            lst = New ListViewItem("Pop1=" & Pup(s1).Substring(0, 2))
                            lst.SubItems.Add("Pop2=" & Pup(s1).Substring(2, 2))
                            lst.BackColor = Color.Beige
                            .Items.Add(lst)
                        End If
                        lst = New ListViewItem("n=" & PupSize(s1).ToString)
                        For i As Integer = StartCol To NumCol
                            lst.SubItems.Add(DataGridView1.Columns(i).Name)
                        Next
                        .Items.Add(lst)
                        For i As Integer = StartCol To NumCol
                            sum(i) = PupBySum(i, s1) / PupSize(s1)
                            S(i) = PupBySum2(i, s1) / PupSize(s1) - sum(i) ^ 2
                        Next
                        AddListVewItem(Form2.ListView1, "Mean", sum, StartCol)
                        AddListVewItem(Form2.ListView1, "Variance", S, StartCol)
                        If SimulateGenotype Then
                            For i As Integer = StartCol To NumCol - 1
                                r(i) = PupBySum3(i, s1) / PupSize(s1)
                            Next
                            AddListVewItem(Form2.ListView1, "MSE", r, StartCol)
                        End If
                    Next
                End If
            End If
        End With

        Label1.Visible = False
        ' Form2 becomes a child window of Form1 and is restored if it was minimized, so the
        ' results are visible.
        Form2.Text = "Summary Statistics for " & Me.Text
        Form2.MdiParent = Form1
        Form2.Show()
        Form2.Focus()
        If Form2.WindowState = FormWindowState.Minimized Then Form2.WindowState = FormWindowState.Normal
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one row to the list: the label, then every value of x from StartCol to its end, with
    ''' five decimals. Because the length of x sets the number of cells, callers resize their arrays
    ''' to control how much is printed.
    ''' </summary>
    Private Sub AddListVewItem(ByVal MyListView As ListView, ByVal str As String, ByVal x() As Double, ByVal StartCol As Integer)
        Dim lst As ListViewItem
        lst = New ListViewItem(str)
        For i As Integer = StartCol To x.Length - 1
            lst.SubItems.Add(x(i).ToString("0.00000"))
        Next
        MyListView.Items.Add(lst)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Listview indices below 28 are drawn as 2D charts. The exclusion probabilities (210) have
        ' no graph. All others use the Delta7/Delta8 plots.
        If Form5ListviewIndex = 210 Then
            MsgBox("No graph is available for the exclusion probabilities!", MsgBoxStyle.Exclamation, "Error Information")
        ElseIf Form5ListviewIndex < 28 Then
            TwoDimentionGraph()
        Else
            ThreeDimentionGraph()
        End If
    End Sub

    ''' <summary>
    ''' Draws either a scatter graph or a bar chart from the grid columns picked in Form8. The
    ''' curves are packed one after another into the flat array d, rows values each, and t holds the
    ''' shared x values. The ListBox indexes are relative to StartCol.
    ''' </summary>
    Private Sub TwoDimentionGraph()
        If Form8.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim t() As Double
        Dim d() As Double
        Dim sAttr As String = ""
        Dim errcode As Integer
        Dim StartCol As Integer

        Label1.Text = "Drawing!"
        Label1.Visible = True

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' This matches Button4: only index 27 starts at column 1.
        If Form5ListviewIndex < 27 Then
            StartCol = 4
        Else
            StartCol = 1
        End If

        Dim p As New DPLOT
        ' The rows and their values come from the grid, so a filtered table plots the rows shown.
        Dim rows As Integer = DataGridView1.Rows.Count
        ReDim t(rows - 1)
        ReDim d(rows - 1)
        ' x(0) and y(0) track the minimum and maximum on the x axis, and x(1) and y(1) track them
        ' on the y axis. The ±99999999 start values are replaced by the first data value.
        Dim x(1), y(1) As Double
        Dim idx3 As Integer
        Dim idx2 As Integer
        For k As Integer = 0 To 1
            x(k) = 99999999
            y(k) = -99999999
        Next
        p.Initialize()
        p.Version = 3
        p.DataFormat = 2
        Dim MyCol() As Integer
        ' Slot 0 of MyCol is never used; the curve columns sit in slots 1 to n, so MyCol.Length −
        ' 1 gives the number of curves.
        ReDim MyCol(0)

        If Form8.RadioButton2.Checked Then
            Dim idx As Integer = 0
            idx2 = Form8.ListBox2.SelectedIndex
            Dim coli As ListBox.SelectedIndexCollection = Form8.ListBox3.SelectedIndices

            ' In scatter mode, the ListBox2 column supplies the x value of every point.
            Dim id1 As Integer = StartCol + idx2
            For idx3 = 0 To rows - 1
                t(idx3) = CDbl(DataGridView1.Rows(idx3).Cells(id1).Value)
                If t(idx3) < x(0) Then x(0) = t(idx3)
                If t(idx3) > y(0) Then y(0) = t(idx3)
            Next
            ' If every x value is the same, the axis would have no width, so nothing is drawn.
            If x(0) = y(0) Then
                MyErrorMsgBox("No variation on x axis!")
                Exit Sub
            End If

            For j As Integer = 0 To coli.Count - 1
                Dim x1, y1 As Double
                x1 = 99999999
                y1 = -99999999
                ' A y column that is also the x column is skipped, so it does not become a curve.
                If coli(j) <> idx2 Then

                    Dim id2 As Integer = coli(j) + StartCol
                    idx += 1
                    ReDim Preserve MyCol(idx)
                    MyCol(idx) = id2
                    ' d grows by one block of rows for each curve. With 50 rows, the second curve
                    ' fills d(50) to d(99).
                    ReDim Preserve d(idx * rows - 1)
                    Dim offset As Integer = (idx - 1) * rows

                    For idx3 = 0 To rows - 1
                        d(offset + idx3) = CDbl(DataGridView1.Rows(idx3).Cells(id2).Value)
                        If d(offset + idx3) < x1 Then x1 = d(offset + idx3)
                        If d(offset + idx3) > y1 Then y1 = d(offset + idx3)
                    Next
                    If x1 = y1 Then
                        MyErrorMsgBox("No variation on y axis of the selected curve " & (j + 1).ToString & "!")
                        Exit Sub
                    End If
                    If x1 < x(1) Then x(1) = x1
                    If y1 > y(1) Then y(1) = y1
                End If
            Next
            p.ScaleCode = 1
        Else
            Dim idx As Integer = 0
            p.ScaleCode = 9
            Dim col As ListBox.SelectedIndexCollection = Form8.ListBox1.SelectedIndices
            For idx3 = 0 To rows - 1
                ' In bar mode, x is simply the row number, 1 to rows, and the x range is set to
                ' match.
                t(idx3) = idx3 + 1
            Next
            x(0) = 1
            y(0) = rows
            For j As Integer = 0 To col.Count - 1
                Dim x1, y1 As Double
                x1 = 99999999
                y1 = -99999999
                Dim id2 As Integer = col(j) + StartCol
                idx += 1
                ReDim Preserve MyCol(idx)
                MyCol(idx) = id2
                ReDim Preserve d(idx * rows - 1)
                Dim offset As Integer = (idx - 1) * rows
                For idx3 = 0 To rows - 1
                    d(offset + idx3) = CDbl(DataGridView1.Rows(idx3).Cells(id2).Value)
                    If d(offset + idx3) < x1 Then x1 = d(offset + idx3)
                    If d(offset + idx3) > y1 Then y1 = d(offset + idx3)
                Next
                If x1 = y1 Then
                    MyErrorMsgBox("No variation on y axis of the selected curve " & (j + 1).ToString & "!")
                    Exit Sub
                End If
                If x1 < x(1) Then x(1) = x1
                If y1 > y(1) Then y(1) = y1
            Next
        End If

        p.MaxCurves = MyCol.Length - 1
        p.MaxPoints = rows
        p.NumCurves = MyCol.Length - 1
        p.LegendX = 0.05
        p.LegendY = 0.05
        Dim i As Integer = 0
        For i = 0 To MyCol.Length - 2
            p.NP(i) = rows
            p.LineType(i) = 0
            ' Each curve gets its own symbol type, starting at 2.
            p.SymbolType(i) = 2 + i
        Next
        Select Case Form5ListviewIndex
            Case 21
                p.XAxis = "Relatedness"
            Case 23
                p.XAxis = "Delta 7"
            Case 25
                p.XAxis = "Delta 8"
            Case 27
                p.XAxis = "Inbreeding Coef."
        End Select
        ' Builds a label such as "Relatedness(A,B)" from the x label and the names of the curve
        ' columns.
        p.YAxis = p.XAxis & "("
        For i = 0 To MyCol.Length - 2
            p.YAxis &= DataGridView1.Columns(MyCol(i + 1)).Name
            If i < MyCol.Length - 2 Then
                p.YAxis &= ","
            Else
                p.YAxis &= ")"
            End If
        Next
        ' The scale is passed as x minimum, y minimum, x maximum, y maximum, taken from the ranges
        ' tracked above.
        sAttr = "[ManualScale(" & CStr(x(0)) & "," & CStr(x(1)) & "," & CStr(y(0)) & "," & CStr(y(1)) & ")]"
        Dim s3 As String = ""
        If Form8.RadioButton2.Checked Then
            p.Title1 = p.XAxis & " scatter graph"
            s3 = DataGridView1.Columns(StartCol + idx2).Name
            p.XAxis &= " (" & s3 & ")"
            sAttr &= "[TickInterval(1,0.1,0.1)]"
        Else
            p.Title1 = p.XAxis & " Bar Chart"
            If Form5ListviewIndex <> 27 Then ' not bar chart for individual inbreeding coefficient
                p.XAxis &= " (Dyad)"
            Else
                p.XAxis &= " (Individual)"
            End If
            sAttr &= "[TickInterval(0,0.01,1)][GridLines(0)]"
        End If

        sAttr &= "[Caption(""Plot Results from Coancestry"")]"
        For i = 0 To MyCol.Length - 2
            If Form8.RadioButton2.Checked Then
                sAttr &= "[Legend(" & CStr(i + 1) & ",""" & s3 & ":" & DataGridView1.Columns(MyCol(i + 1)).Name & """)]"
                If i = 0 Then
                    sAttr &= "[NumTicks(1,10,10)][GridLines(1)]"
                End If
            Else
                sAttr &= "[Legend(" & CStr(i + 1) & ",""" & DataGridView1.Columns(MyCol(i + 1)).Name & """)]"
            End If
        Next
        sAttr &= "[DocMaximize()][ClearEditFlag()]"
        ' Curve 1 always gets a color here; curves 2 to 8 get one only if they exist, and later
        ' curves get none.
        sAttr &= "[Color(1,255,0,0)]"
        If MyCol.Length > 2 Then
            sAttr &= "[Color(2,0,255,0)]"
        End If
        If MyCol.Length > 3 Then
            sAttr &= "[Color(3,0,0,255)]"
        End If
        If MyCol.Length > 4 Then
            sAttr &= "[Color(4,125,125,0)]"
        End If
        If MyCol.Length > 5 Then
            sAttr &= "[Color(5,125,0,125)]"
        End If
        If MyCol.Length > 6 Then
            sAttr &= "[Color(6,0,125,125)]"
        End If
        If MyCol.Length > 7 Then
            sAttr &= "[Color(7,50,50,0)]"
        End If
        If MyCol.Length > 8 Then
            sAttr &= "[Color(8,100,55,100)]"
        End If
        sAttr &= "[SymbolSizeUnits(0)][SymbolSize(-1,100)][AppShow()]"
        ' The first elements are passed so that the routine can read the contiguous t and d
        ' arrays.
        errcode = DPlot_Plot8(p, t(0), d(0), sAttr)
        Label1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs the 3D plot chosen in Form9. If no radio button is checked, only the label flashes.
    ''' </summary>
    Private Sub ThreeDimentionGraph()
        If Form9.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Label1.Text = "Drawing!"
        Label1.Visible = True

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        If Form9.RadioButton1.Checked Then
            TrianglePlot()
        ElseIf Form9.RadioButton2.Checked Then
            ContourPlot()
        ElseIf Form9.RadioButton3.Checked Then
            ScatterPlot3D()
        End If
        Label1.Visible = False
    End Sub

    ''' <summary>
    ''' Draws one triangle curve for each item selected in Form9, with the values multiplied by 100.
    ''' Item 0 reads columns 4 and 5, item 1 reads columns 10 and 11, and any other item reads
    ''' columns 12 and 13.
    ''' </summary>
    Private Sub TrianglePlot()
        Dim p As New DPLOT
        Dim rows As Integer = DataGridView1.RowCount
        Dim errcode As Integer
        Dim sAttr As String = ""
        p.Initialize()
        p.Version = 3
        p.DataFormat = 0
        Dim SelectedIndex As Integer = 0
        Dim col As ListBox.SelectedIndexCollection = Form9.ListBox1.SelectedIndices
        Dim MyCol(col.Count) As Integer
        Dim d7, d8 As Double

        ' .NET multidimensional arrays are stored row-major, so each curve's points in DatA and
        ' DatB lie contiguously, which is how passing element (0, 0) reaches them all.
        Dim DatA(col.Count - 1, rows - 1), DatB(col.Count - 1, rows - 1) As Double
        Dim j, i As Integer
        For j = 0 To col.Count - 1
            If col(j) = 0 Then
                i = 4
            ElseIf col(j) = 1 Then
                i = 10
            Else
                i = 12
            End If
            For k As Integer = 0 To rows - 1
                d7 = 100 * DataGridView1.Rows(k).Cells(i).Value
                d8 = 100 * DataGridView1.Rows(k).Cells(i + 1).Value
                DatA(SelectedIndex, k) = d7
                DatB(SelectedIndex, k) = d8
            Next
            SelectedIndex += 1
            ' MyCol(k + 1) keeps the first column of curve k; its name, minus two characters,
            ' becomes the legend text.
            MyCol(SelectedIndex) = i
            p.NP(j) = rows
        Next

        p.ScaleCode = 14
        p.MaxCurves = SelectedIndex
        p.MaxPoints = rows
        p.NumCurves = SelectedIndex
        p.LegendX = 0.05
        p.LegendY = 0.05
        For i = 0 To SelectedIndex - 1
            p.LineType(i) = 0
            p.SymbolType(i) = 2 + i
        Next
        p.XAxis = "100*Delta7"
        p.YAxis = "100*Delta8"
        p.Title1 = " Triangle Plot of Delta7, Delta8, 1-Delta7-Delta8"
        ' The scale is fixed at 0 to 100 because the data was multiplied by 100.
        sAttr = "[ManualScale(0,0,100,100)][TickInterval(1,10,10)]"
        sAttr &= "[Caption(""Plot Results from Coancestry"")]"
        sAttr &= "[ZAxisLabel(""100*(1-Delta7-Delta8)"")]"
        For i = 0 To SelectedIndex - 1
            sAttr &= "[Legend(" & CStr(i + 1) & ",""" & DataGridView1.Columns(MyCol(i + 1)).Name.Substring(2) & """)]"
        Next
        sAttr &= "[NumTicks(1,10,10)][GridLines(1)]"
        sAttr &= "[DocMaximize()][ClearEditFlag()]"
        sAttr &= "[Color(1,255,0,0)]"
        If SelectedIndex > 1 Then
            sAttr &= "[Color(2,0,255,0)]"
        End If
        If SelectedIndex > 2 Then
            sAttr &= "[Color(3,0,0,255)]"
        End If
        sAttr &= "[SymbolSizeUnits(1)][SymbolSize(-1,1)][AppShow()]"
        errcode = DPlot_Plot8(p, DatA(0, 0), DatB(0, 0), sAttr)
    End Sub

    Private Sub ContourPlot()
        Dim p As New DPLOT
        Dim rows As Integer = DataGridView1.RowCount
        Dim errcode As Integer
        Dim sAttr As String
        ' Actually never explicilty use d9, calculate it from d7 and d8
        Dim dat(rows - 1, 2) As Double
        'Equation of conour plot: d7+d8+d9=1
        Dim s As Integer = 2 * Form9.ListBox1.SelectedIndex + 4
        For i As Integer = 0 To rows - 1
            dat(i, 0) = DataGridView1.Rows(i).Cells(s).Value
            dat(i, 1) = DataGridView1.Rows(i).Cells(s + 1).Value
            ' Each row of dat holds one x, y, z point, with z derived as 1 − x − y.
            dat(i, 2) = 1 - dat(i, 0) - dat(i, 1)
        Next
        p.Initialize()
        p.Version = 3
        p.DataFormat = 4
        p.MaxCurves = 1
        p.MaxPoints = rows
        p.NumCurves = 1
        p.ScaleCode = 1

        p.Title1 = "Contour Plot for " & DataGridView1.Columns(2 * Form9.ListBox1.SelectedIndex + 4).Name.Substring(2) & " estimator"
        p.Title2 = "1-Delta7-Delta8"
        p.XAxis = "Delta7"
        p.YAxis = "Delta8"
        p.SymbolType(1) = 3
        sAttr = "[Caption(""Delta7:Delta8:1-Delta7-Delta8 Contour Plot"")]"
        sAttr &= "[ContourAxes(1)][ContourGrid(0)][ContourLevels(21,-1,1)]"
        sAttr &= "[FontPoints(1,10)][FontPoints(6,10)][DocMaximize()]"
        sAttr &= "[ZAxisLabel(""1-Delta7-Delta8"")]"
        sAttr &= "[SymbolSizeUnits(0)][SymbolSize(-1,500)][SymbolType(1,1)][AppShow()]"
        ' No separate x array is passed, because the points are all in dat.
        errcode = DPlot_Plot8(p, 0, dat(0, 0), sAttr)
    End Sub

    ''' <summary>
    ''' Packs every selected estimator's rows one after another into Dat, with c as the running row.
    ''' With 100 rows, the second curve fills rows 100 to 199.
    ''' </summary>
    Private Sub ScatterPlot3D()
        Dim p As New DPLOT
        Dim rows As Integer = DataGridView1.RowCount
        Dim errcode As Integer
        Dim sAttr As String
        Dim MyMin(2) As Double
        Dim MyMax(2) As Double

        Dim col As ListBox.SelectedIndexCollection = Form9.ListBox1.SelectedIndices
        Dim ncol As Integer = col.Count
        Dim Dat(ncol * rows - 1, 2) As Double
        For i As Integer = 0 To 2
            MyMin(i) = 99999999
            MyMax(i) = -99999999
        Next
        p.Initialize()
        p.Version = 3
        p.DataFormat = 7
        p.MaxCurves = ncol
        p.MaxPoints = rows
        p.NumCurves = ncol
        p.ScaleCode = 1
        p.Title1 = " 3D Scatter Plot of Delta7, Delta8, 1-Delta7-Delta8"
        p.XAxis = "Delta7"
        p.YAxis = "Delta8"
        Dim c As Integer = -1
        For j As Integer = 0 To ncol - 1
            Dim s As Integer = 2 * col(j) + 4
            For i As Integer = 0 To rows - 1
                c += 1
                Dat(c, 0) = DataGridView1.Rows(i).Cells(s).Value
                Dat(c, 1) = DataGridView1.Rows(i).Cells(s + 1).Value
                Dat(c, 2) = 1 - Dat(c, 0) - Dat(c, 1)
                For k As Integer = 0 To 2
                    ' The minimum and maximum are taken across all curves, so every curve shares
                    ' the same axes.
                    MyMin(k) = Math.Min(MyMin(k), Dat(c, k))
                    MyMax(k) = Math.Max(MyMax(k), Dat(c, k))
                Next
            Next
            p.NP(j) = rows
        Next

        sAttr = "[Caption(""3D Scatter Plot for Delta7,Delta8,1-Delta7-Delta8"")]"
        sAttr &= "[FontPoints(1,10)][FontPoints(6,10)]"
        sAttr &= "[FontPoints(4,14)][FontPoints(5,14)][FontPoints(8,14)]"
        sAttr &= "[ZAxisLabel(""1-Delta7-Delta8"")]"

        For i As Integer = 0 To ncol - 1
            sAttr &= "[Legend(" & CStr(i + 1) & ",""" & DataGridView1.Columns(col(i) * 2 + 4).Name.Substring(2) & """)]"
            p.SymbolType(i + 1) = 2 + i
        Next
        sAttr &= "[SymbolSizeUnits(0)][SymbolSize(-1,100)]"
        ' Each tick step is a tenth of the axis range, but never less than 0.1. A range of 0.6
        ' gives a step of 0.1, and a range of 2 gives a step of 0.2.
        sAttr &= "[TickInterval(1," & Math.Max((MyMax(0) - MyMin(0)) * 0.1, 0.1).ToString("0.0000") & "," & Math.Max((MyMax(1) - MyMin(1)) * 0.1, 0.1).ToString("0.0000") & "," & Math.Max((MyMax(2) - MyMin(2)) * 0.1, 0.1).ToString("0.0000") & ")]"
        ' Str always uses a period for the decimal point and puts a leading space before
        ' non-negative values, which Trim removes. The order is x min, y min, x max, y max, z min,
        ' z max.
        sAttr &= "[ManualScale(" & Trim(Str(MyMin(0))) & ","
        sAttr &= Trim(Str(MyMin(1))) & ","
        sAttr &= Trim(Str(MyMax(0))) & ","
        sAttr &= Trim(Str(MyMax(1))) & ","
        sAttr &= Trim(Str(MyMin(2))) & ","
        sAttr &= Trim(Str(MyMax(2))) & ")]"
        sAttr &= "[ClearEditFlag()][DocMaximize()][AppShow()]"
        errcode = DPlot_Plot8(p, 0, Dat(0, 0), sAttr)
    End Sub

    ''' <summary>
    ''' Gives every grid column the same width, at least 60, after keeping 25 pixels of the width
    ''' aside. Math.Max(1, …) avoids dividing by zero when there are no columns. For example, a
    ''' width of 625 with 6 columns gives 100 each.
    ''' </summary>
    Private Sub Form5_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        With DataGridView1
            Dim ColCount As Integer = Math.Max(1, .ColumnCount)
            Dim ColWidth As Integer = Math.Max(60, (.Size.Width - 25) \ ColCount)
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).Width = ColWidth
            Next
        End With
    End Sub
End Class
