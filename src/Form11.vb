''' <summary>
''' Lets the user split the individuals or dyads of an estimates file into two groups and test
''' whether the mean estimate differs between them. Page 0 picks inbreeding or a relatedness measure
''' and an estimator. Entering page 1 reads the matching file into MyDataTable and workTable(0), and
''' the move buttons copy rows into workTable(1) and workTable(2). Page 2 is entered only once both
''' groups have rows and have passed, or been allowed past, a check for repeated IDs. There Button5
''' compares the observed group means with NumSamples random relabellings of the pooled values, and
''' two buttons graph the stored replicates.
''' </summary>
Public Class Form11
    ''' <summary>
    ''' Readiness of the grouping page. 0 means the estimates must be read again, 1 that they are
    ''' loaded, and 2 that both groups had rows when page 2 was last entered. A change of estimator,
    ''' measure or mode puts it back to 0, and emptying a group steps it down by one.
    ''' </summary>
    Dim ReSetPage1 As Int16
    Dim ReSetListView4 As Int16
    ''' <summary>
    ''' Number of random replicates. Button5 checks that it lies in 1000..1000000, and the graph
    ''' buttons size their arrays from it.
    ''' </summary>
    Dim NumSamples As Integer
    ''' <summary>
    ''' Largest ID a grid's first column may hold: NumIndividuals for inbreeding, NumberofDyads
    ''' otherwise, set in ReSetFormTitle. Arrays indexed by ID are sized MaxId + 1, so a larger ID
    ''' throws.
    ''' </summary>
    Dim MaxId As Integer
    ''' <summary>
    ''' Mean difference of each replicate, sorted ascending after the run so that quantiles are
    ''' direct lookups and the graphs can use it in order.
    ''' </summary>
    Dim SimuDifference As Double()
    ''' <summary>
    ''' Replicate summary: 0 mean, 1 variance, 2 minimum, 3 maximum, and 4 to 9 the 1, 2.5, 5, 95,
    ''' 97.5 and 99 percent quantiles.
    ''' </summary>
    Dim SimuSummary(9) As Double
    ''' <summary>
    ''' Table 0 holds every record of the estimates file, and tables 1 and 2 hold the two groups.
    ''' They share one schema, because 1 and 2 are clones of 0, and they are bound to DataGridView1,
    ''' 2 and 3.
    ''' </summary>
    Dim workTable(2) As DataTable
    ''' <summary>
    ''' Kept fields of every file record as strings. Row r is the (r+1)th non-blank line, with
    ''' columns in workTable(0) order. Group tables are rebuilt from it by taking a grid's
    ''' first-column ID minus 1 as the row.
    ''' </summary>
    Dim MyDataTable As String(,)
    ''' <summary>
    ''' One flag per group: set when its IDs passed the repeat check or the user chose to go on
    ''' anyway. Adding rows clears it, so the check runs again on the next entry to page 2.
    ''' </summary>
    Dim CheckduplicationPassedQ(1) As Boolean

    ''' <summary>
    ''' Starts in relatedness mode with the first measure. SetTabPage0 sets ListBox1's index, which
    ''' raises its SelectedIndexChanged handler, so the title and MaxId are set without a direct
    ''' call here.
    ''' </summary>
    Private Sub Form11_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RadioButton2.Checked = True
        ListBox2.SelectedIndex = 0
        SetTabPage0()
        SetTabPage1()
        ReSetPage1 = 0
    End Sub

    ''' <summary>
    ''' Fills the estimator list for the current mode. The order matters elsewhere: page 1 adds the
    ''' selected index to a fixed offset to find the estimator's position in the file, and
    ''' TabControl1_Selecting maps the index onto RMethod. Inbreeding with nonzero ConstrainF offers
    ''' only the first two estimators.
    ''' </summary>
    Private Sub SetTabPage0()
        ListBox1.Items.Clear()

        If RadioButton2.Checked Then
            ListBox2.Visible = True
            If ListBox2.SelectedIndex = 0 Then
                ListBox1.Items.AddRange(New String() {"TrioML", "Wang", "LynchLi", "LynchRd", "Ritland", "QuellerGt", "DyadML"})
            Else
                ListBox1.Items.AddRange(New String() {"TrioML", "Wang", "LynchRd", "DyadML"})
            End If
        Else
            ListBox2.Visible = False
            If ConstrainF = 0 Then
                ListBox1.Items.AddRange(New String() {"Ritland", "LynchRd", "TrioML", "DyadML"})
            Else
                ListBox1.Items.AddRange(New String() {"Ritland", "LynchRd"})
            End If
        End If

        ' Items.Clear left no selection, so this raises ListBox1_SelectedIndexChanged. That
        ' handler refreshes the title and MaxId and forces page 1 to reload.
        ListBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A new estimator means a different file column, so the grids are emptied and ReSetPage1 = 0
    ''' makes page 1 read the file again.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ReSetPage1 = 0
        ReSetDataGridView()
        ReSetFormTitle()
    End Sub

    ''' <summary>
    ''' The measure decides both the estimator list and which estimates file is read, so the list is
    ''' rebuilt and page 1 is reset.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        SetTabPage0()
        ReSetPage1 = 0
        ReSetDataGridView()
        ReSetFormTitle()
    End Sub

    ''' <summary>
    ''' Puts the mode, measure and estimator in the caption and sets MaxId for the mode. ListBox2 is
    ''' read only in relatedness mode, the only mode where SetTabPage0 shows it.
    ''' </summary>
    Private Sub ReSetFormTitle()
        Dim newitem As String
        If RadioButton1.Checked Then
            newitem = "Testing difference in inbreeding between groups"
        Else
            newitem = "Testing difference in " & ListBox2.SelectedItem.ToString & " between groups"
        End If
        newitem = newitem & " (" & ListBox1.SelectedItem.ToString & ")"
        Text = newitem

        If RadioButton1.Checked Then
            MaxId = NumIndividuals
        Else
            MaxId = NumberofDyads
        End If
    End Sub

    ''' <summary>
    ''' Switching mode changes the estimator list, the file and the ID range. The reselect inside
    ''' SetTabPage0 refreshes the title and MaxId.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        SetTabPage0()
        ReSetPage1 = 0
        ReSetDataGridView()
    End Sub


    ''' <summary>
    ''' With its columns cleared a grid has no rows. DataGridView1.RowCount then reads 0, so
    ''' TabControl1_SelectedIndexChanged reloads instead of treating the old table as current.
    ''' </summary>
    Private Sub ReSetDataGridView()

        If DataGridView1.RowCount > 0 Then DataGridView1.Columns.Clear()
        If DataGridView2.RowCount > 0 Then DataGridView2.Columns.Clear()
        If DataGridView3.RowCount > 0 Then DataGridView3.Columns.Clear()

    End Sub

    ''' <summary>
    ''' Guards page changes. Before page 1 it checks that the chosen estimator produced estimates (a
    ''' nonzero RMethod entry). Before page 2 it requires both groups to have rows and checks each
    ''' group for repeated IDs. Each refusal goes through SendToPage, so the user lands on the page
    ''' that needs input.
    ''' </summary>
    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        Dim myindex As Integer
        Dim PassCheck As Boolean

        If TabControl1.SelectedIndex = 1 Then
            myindex = ListBox1.SelectedIndex
            If RadioButton2.Checked Then
                ' RMethod is indexed by position in the seven-estimator relatedness list, so with
                ' that list the selected index is used as it is.
                If ListBox2.SelectedIndex = 0 Then
                    If RMethod(myindex) = 0 Then myindex = -1
                Else
                    ' The four-estimator list is translated to those positions: TrioML and Wang
                    ' keep 0 and 1, LynchRd (index 2) reads RMethod(3), and DyadML (index 3) reads
                    ' RMethod(6).
                    If (myindex < 2 AndAlso RMethod(myindex) = 0) OrElse (myindex = 2 AndAlso RMethod(3) = 0) OrElse (myindex = 3 AndAlso RMethod(6) = 0) Then myindex = -1
                End If
            Else
                ' In inbreeding mode TrioML (index 2) is looked up as RMethod(0) and DyadML as
                ' RMethod(6). Ritland and LynchRd, and the whole list when ConstrainF is nonzero,
                ' are not checked.
                If ConstrainF = 0 Then
                    If (myindex = 2 AndAlso RMethod(0) = 0) OrElse (myindex = 3 And RMethod(6) = 0) Then myindex = -1
                End If
            End If
            If myindex = -1 Then
                MyErrorMsgBox("No estimates available from the selected estimator!" & vbCrLf & "Please select the estimator again.")
                SendToPage(e, 0)
                Exit Sub
            End If
        End If

        ' Page 2 needs ReSetPage1 = 2. At 0 the file was never loaded. At 1 the value is promoted
        ' once both group grids have rows. At 2 nothing is rechecked, which is why Button3 and
        ' Button4 lower it when a group is emptied.
        If TabControl1.SelectedIndex = 2 And ReSetPage1 <> 2 Then
            If ReSetPage1 = 0 Then
                MyErrorMsgBox("Input incomplete on page 2!")
                SendToPage(e, 1)
                Exit Sub
            ElseIf ReSetPage1 = 1 Then
                If DataGridView2.Rows.Count = 0 OrElse DataGridView3.Rows.Count = 0 Then
                    MyErrorMsgBox("Input incomplete on page 2!")
                    SendToPage(e, 1)
                    Exit Sub
                Else
                    ReSetPage1 = 2
                End If
            End If
        End If

        If ReSetListView4 = 1 Then
            ListView4.Columns.Clear()
            ListView4.Items.Clear()
        End If

        ' Each group is scanned only while its flag is False. A pass or a Yes answer sets the
        ' flag, so neither the scan nor the question repeats until rows are added. A No leaves the
        ' flag False and returns to page 1.
        If TabControl1.SelectedIndex = 2 Then
            If Not CheckduplicationPassedQ(0) Then
                System.Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
                CheckDuplication(PassCheck, DataGridView2)
                Cursor.Current = Cursors.Default
                CheckduplicationPassedQ(0) = PassCheck
                If Not PassCheck Then
                    If MsgBox("There are duplicated rows within grouping 1." & vbCrLf & "Proceed anyway?", MsgBoxStyle.YesNo, "Inquiry") = vbNo Then
                        SendToPage(e, 1)
                        Exit Sub
                    Else
                        CheckduplicationPassedQ(0) = True
                    End If
                End If
            End If

            If Not CheckduplicationPassedQ(1) Then
                System.Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
                CheckDuplication(PassCheck, DataGridView3)
                Cursor.Current = Cursors.Default
                CheckduplicationPassedQ(1) = PassCheck
                If Not PassCheck Then
                    If MsgBox("There are duplicated rows within grouping 2." & vbCrLf & "Proceed anyway?", MsgBoxStyle.YesNo, "Inquiry") = vbNo Then
                        SendToPage(e, 1)
                        Exit Sub
                    Else
                        CheckduplicationPassedQ(1) = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refuses the page being selected and selects the given one once the event is over: Mono
    ''' shows the refused page after the event even where the event has selected another one.
    ''' </summary>
    Private Sub SendToPage(ByVal e As TabControlCancelEventArgs, ByVal Page As Integer)
        e.Cancel = True
        BeginInvoke(New Action(Sub() TabControl1.SelectedIndex = Page))
    End Sub

    ''' <summary>
    ''' Marks each first-column ID in a Boolean array indexed by ID and stops at the first ID seen
    ''' twice. Example: IDs 4, 9, 4 set slots 4 and 9, and the third row finds slot 4 already set,
    ''' so PassCheck is False. IDs must be integers from 0 to MaxId, and an empty grid passes.
    ''' </summary>
    Private Sub CheckDuplication(ByRef PassCheck As Boolean, ByVal DataGridviewX As DataGridView)
        Dim RowDuplicated As Boolean()
        Dim row As Integer

        PassCheck = True

        RowDuplicated = New Boolean(MaxId) {}
        Array.Clear(RowDuplicated, 0, MaxId)
        With DataGridviewX
            For row = 0 To .RowCount - 1
                If RowDuplicated(CInt(.Rows(row).Cells(0).Value)) Then
                    PassCheck = False : Exit For
                End If
                RowDuplicated(CInt(.Rows(row).Cells(0).Value)) = True
            Next
        End With

    End Sub

    ''' <summary>
    ''' Loads the estimates for page 1, and only when page 1 is shown, ReSetPage1 is 0 and
    ''' DataGridView1 is empty. It defines the columns from the mode and estimator, reads the file
    ''' into MyDataTable and workTable(0), and binds the three grids. It then offers to refill both
    ''' groups from a saved grouping file.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim newtext As String, SaveCol As Int16(), iCol As Int16(), ss As String(), NumCol As Integer, iCop As Int16, NumInd As Integer
        Dim Width1st As Integer, Width2nd As Integer, header As String()
        Dim myStream1 As System.IO.FileStream
        Dim reader1 As System.IO.StreamReader
        Dim mysplit As String(), TempArray As String(), i As Integer
        Dim j As Integer
        Dim iColumn As Int16
        Dim myStartIndex As Integer
        Dim mySearchPattern As String
        Dim GroupFiles As String()


        If TabControl1.SelectedIndex <> 1 Then Exit Sub
        If ReSetPage1 = 0 Then
            ' Rows left in DataGridView1 mean the table still matches the selection, because every
            ' change of selection clears the grids first.
            If DataGridView1.RowCount > 0 Then ReSetPage1 = 1
        End If
        If ReSetPage1 <> 0 Then Exit Sub

        'Fill workTable(0) with data from files

        For iCop = 0 To 2
            workTable(iCop) = New DataTable("MyTable" & iCop.ToString)
        Next

        Label4.Visible = True

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        newtext = ""
        ' The new tables have no columns yet. DisposeWorkTable rebinds each grid to an empty clone
        ' so the old data vanish; columns are added to workTable(0) only after this.
        DisposeWorkTable(0) : DisposeWorkTable(1) : DisposeWorkTable(2)

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        'define columns, SaveCol(i)=index of the i_th extracting column of the estimates file
        '                iCol(i)=index of the name of the i_th inbreeding column in ss

        ReDim SaveCol(5) : ReDim iCol(5)
        ' SaveCol lists the file positions to keep, in ascending order, and the parser needs that
        ' order because it fills columns one after another as the positions are reached. iCol
        ' picks the column names from ss.
        SaveCol(0) = 0 : iCol(0) = 0

        If RadioButton1.Checked Then
            newtext = ProjectPath & "\InbreedingEstimates.txt"
            SaveCol(1) = 1 : iCol(1) = 1
            ' Inbreeding positions count from 1, with the name at 1 and the estimators from 2 in
            ' list order. Selecting LynchRd (index 1) reads position 3.
            SaveCol(2) = ListBox1.SelectedIndex + 2 : iCol(2) = SaveCol(2)
            '                     0             1            2          3          4         5          6  
            ss = New String() {"IndivIndex", "Individual", "Ritland", "LynchRd", "TrioML", "DyadML", "TrueValue"}
            header = New String() {"Int32", "String", "Double", "Double"}
            If SimulateGenotype Then
                If ConstrainF = 0 Then
                    ' The simulated true value sits at position 6, or at 4 when ConstrainF is
                    ' nonzero and the file holds only two estimators. Either way iCol(3) names the
                    ' column TrueValue.
                    SaveCol(3) = 6 : iCol(3) = 6
                Else
                    SaveCol(3) = 4 : iCol(3) = 6
                End If
                ' Trims SaveCol to the columns in use: its length is 4 with a true value and 3
                ' without. Later code tells the layouts apart by this length.
                ReDim Preserve SaveCol(3)
            Else
                ReDim Preserve SaveCol(2)
            End If
            For iColumn = 0 To SaveCol.Length - 1
                workTable(0).Columns.Add(ss(iCol(iColumn)), System.Type.GetType("System." & header(iColumn)))
            Next
        Else
            '                   0        1              2             3          4        5       6         7          8          9            10       11
            ss = New String() {"Dyad", "Individual1", "Individual2", "PopID12", "TrioML", "Wang", "LynchLi", "LynchRd", "Ritland", "QuellerGt", "DyadML", "TrueValue"}
            ' The delta files hold only four estimators, so positions 6 to 8 carry the names
            ' LynchRd, DyadML and TrueValue there.
            If ListBox2.SelectedIndex > 0 Then
                ss(6) = "LynchRd"
                ss(7) = "DyadML"
                ss(8) = "TrueValue"
            End If
            Select Case ListBox2.SelectedIndex
                Case 0 : newtext = ProjectPath & "\RelatednessEstimates.txt"
                Case 1 : newtext = ProjectPath & "\Delta7Estimates.txt"
                Case 2 : newtext = ProjectPath & "\Delta8Estimates.txt"
            End Select
            ' Relatedness positions count from 0: the dyad, the two individuals and PopID12 at 0
            ' to 3, then the estimators from 4 in list order. DyadML in the seven-estimator list
            ' (index 6) is therefore read from position 10.
            SaveCol(1) = 1
            SaveCol(2) = 2
            SaveCol(3) = 3
            SaveCol(4) = ListBox1.SelectedIndex + 4
            If SimulateGenotype Then
                If ListBox2.SelectedIndex = 0 Then
                    ' For the relatedness file the parser replaces the field at position 11 with
                    ' the one at 12, while the column still takes its name from ss(11). Delta
                    ' files keep the true value at position 8.
                    SaveCol(5) = 11
                Else
                    SaveCol(5) = 8
                End If
            Else
                ReDim Preserve SaveCol(4)
            End If
            header = New String() {"Int32", "String", "String", "String", "Double", "Double"}
            For iColumn = 0 To SaveCol.Length - 1
                workTable(0).Columns.Add(ss(SaveCol(iColumn)), System.Type.GetType("System." & header(iColumn)))
            Next
        End If

        ' The group tables share workTable(0)'s schema. AppendDataTable and the grouping loader
        ' depend on this when they copy whole rows between tables.
        workTable(1) = workTable(0).Clone()
        workTable(2) = workTable(0).Clone()

        Try
            ' The grid was bound to this table before its columns were added; binding it anew makes
            ' the grid take the columns also where it does not follow the table's schema (Mono).
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = workTable(0)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Try
            DataGridView2.DataSource = workTable(1)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Try
            DataGridView3.DataSource = workTable(2)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Each column gets an equal share of the grid width less 25 pixels, but at least 60. A
        ' 525-pixel grid with 4 columns gives 125 each, and Width1st of at least 1 keeps the
        ' division defined.
        NumCol = workTable(0).Columns.Count
        Width1st = Math.Max(1, DataGridView1.Columns.Count)
        Width2nd = Math.Max(60, (DataGridView1.Size.Width - 25) \ Width1st)
        For iCop = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(iCop).Width = Width2nd
            DataGridView2.Columns(iCop).Width = Width2nd
            DataGridView3.Columns(iCop).Width = Width2nd
            ' Four-decimal display applies to every column after the first when there are 3
            ' columns, and to columns from index 4 on when there are 5 or 6.
            If SaveCol.Length < 4 And iCop > 0 Or SaveCol.Length > 4 And iCop > 3 Then
                DataGridView1.Columns(iCop).DefaultCellStyle.Format = "F4"
                DataGridView2.Columns(iCop).DefaultCellStyle.Format = "F4"
                DataGridView3.Columns(iCop).DefaultCellStyle.Format = "F4"
            End If
        Next
        ' TempArray carries one record as strings into LoadDataRow, which converts each string to
        ' its column's type.
        TempArray = New String(SaveCol.Length - 1) {}
        ' NumInd is the last column index. The parser stops reading a line once it has filled
        ' column NumInd.
        NumInd = DataGridView1.ColumnCount - 1

        Try
            myStream1 = New System.IO.FileStream(newtext, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            reader1 = New System.IO.StreamReader(myStream1)

            Try
                Dim iRow As Integer, iNewColumn As Int16
                If RadioButton1.Checked Then
                    ' Row capacity is one row per individual, or n(n-1)/2 dyads (45 for 10
                    ' individuals); a file with more records overflows and the inner Catch reports
                    ' it. Inbreeding starts counting at 0, so the first field is position 1;
                    ' relatedness starts at -1, so the first field is position 0.
                    myStartIndex = 0 : iRow = NumIndividuals - 1
                Else
                    myStartIndex = -1 : iRow = NumIndividuals * (NumIndividuals - 1) / 2 - 1
                End If
                ReDim MyDataTable(iRow, NumInd)
                iRow = -1
                Do While reader1.Peek() > -1
                    ' Commas become spaces and runs of spaces collapse to one, so comma- and
                    ' space-separated lines split alike. The loops are needed because one Replace
                    ' pass leaves shorter runs behind: four spaces become two.
                    newtext = Trim(reader1.ReadLine())
                    Do While InStr(newtext, ",") > 0
                        newtext = newtext.Replace(",", " ")
                    Loop
                    Do While InStr(newtext, "  ") > 0
                        newtext = newtext.Replace("  ", " ")
                    Loop
                    mysplit = Split(newtext, " ")
                    ' After the trim a blank line splits into one empty field. Such lines are
                    ' skipped and take no row.
                    If mysplit(0) = "" Then
                        Continue Do
                    End If
                    ' Walks the fields while counting positions. When the position equals the next
                    ' entry of SaveCol, the field goes to the next MyDataTable column. Example:
                    ' inbreeding with SaveCol {0,1,3,6} sends field 1 to column 1, field 3 to
                    ' column 2 and field 6 to column 3, and the rest of the line is ignored.
                    iRow = iRow + 1 : iNewColumn = myStartIndex : i = myStartIndex
                    For iCop = 0 To mysplit.Length - 1
                        If mysplit(iCop) <> "" Then
                            iNewColumn = iNewColumn + 1
                            If iNewColumn = SaveCol(i + 1) Then
                                i = i + 1
                                MyDataTable(iRow, i) = mysplit(iCop)
                                If i = NumInd Then
                                    ' When the relatedness true value is at SaveCol(5) = 11, the
                                    ' stored field is replaced by the field after it, at position
                                    ' 12.
                                    If (SaveCol.GetUpperBound(0) = 5) Then
                                        If SaveCol(5) = 11 Then MyDataTable(iRow, i) = mysplit(iCop + 1)
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Loop
                ' Inbreeding files carry no index, so column 0 becomes the 1-based row number.
                ' This is the ID that RemoveRows and AppendDataTable turn back into a MyDataTable
                ' row by subtracting 1.
                If myStartIndex = 0 Then
                    'write index numbers
                    For j = 0 To iRow
                        MyDataTable(j, 0) = CStr(j + 1)
                    Next
                End If

                ' BeginLoadData suspends notifications and constraints while the rows load, and
                ' LoadDataRow with True accepts each row at once.
                workTable(0).BeginLoadData()
                For j = 0 To iRow
                    For i = 0 To NumInd
                        TempArray(i) = MyDataTable(j, i)
                    Next
                    workTable(0).LoadDataRow(TempArray, True)
                Next
                workTable(0).EndLoadData()


                Cursor.Current = Cursors.WaitCursor

                ' Only a complete read marks the page as loaded. After a read error ReSetPage1
                ' stays 0.
                ReSetPage1 = 1
            Catch ex As Exception
                MyErrorMsgBox(ex.Message)
            End Try
            reader1.Close()
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
        End Try

        Label4.Visible = False
        Cursor.Current = Cursors.Default

        If RadioButton1.Checked Then
            mySearchPattern = "*.Grp.F"
        Else
            mySearchPattern = "*.Grp.R"
        End If
        ' Saved groupings for the mode are the files in the project folder ending in .Grp.F
        ' (inbreeding) or .Grp.R, written by Form11_FormClosing.
        GroupFiles = System.IO.Directory.GetFiles(ProjectPath, mySearchPattern, System.IO.SearchOption.TopDirectoryOnly)

        If GroupFiles.Length > 0 AndAlso MsgBox("Load & use previous groupings?", MsgBoxStyle.YesNo, "Inquiry") = MsgBoxResult.Yes Then
            Dim dlg As New OpenFileDialog
            dlg.Filter = "Grouping Files (" & mySearchPattern & ")|" & mySearchPattern
            dlg.Title = "Select a Grouping File"
            dlg.InitialDirectory = ProjectPath
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                System.Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                ' NumWorkind maps an ID to its row in DataGridView1 and grows when an ID exceeds
                ' the row count. Saved IDs therefore find their rows even where IDs and row
                ' positions differ.
                Dim NumWorkind(DataGridView1.RowCount) As Integer, icount As Integer, mysplit1 As String(), myrow As Integer, mycolumn As Integer
                With DataGridView1
                    For icount = 0 To .RowCount - 1
                        myrow = CInt(.Rows(icount).Cells(0).Value)
                        If myrow > UBound(NumWorkind) Then ReDim Preserve NumWorkind(myrow)
                        NumWorkind(myrow) = icount
                    Next

                    newtext = System.IO.File.ReadAllText(dlg.FileName)
                    ' The file holds group 1's count, then its IDs one per line, then group 2's
                    ' count and its IDs, with lines separated by CR LF.
                    mysplit1 = Split(newtext, vbCrLf)

                    workTable(1).BeginLoadData()
                    For i = 1 To CInt(mysplit1(0))
                        myrow = NumWorkind(CInt(mysplit1(i)))
                        For mycolumn = 0 To NumInd
                            TempArray(mycolumn) = CStr(.Rows(myrow).Cells(mycolumn).Value)
                        Next
                        workTable(1).LoadDataRow(TempArray, True)
                    Next
                    workTable(1).EndLoadData()

                    workTable(2).BeginLoadData()
                    i = CInt(mysplit1(0))
                    ' With 3 IDs in group 1, group 2's count is at index 4 and its IDs run from
                    ' index 5 to 4 + count.
                    For icount = i + 2 To i + CInt(mysplit1(i + 1)) + 1
                        myrow = NumWorkind(CInt(mysplit1(icount)))
                        For mycolumn = 0 To NumInd
                            TempArray(mycolumn) = CStr(.Rows(myrow).Cells(mycolumn).Value)
                        Next
                        workTable(2).LoadDataRow(TempArray, True)
                    Next
                    workTable(2).EndLoadData()

                End With

                ' The groups just loaded have not been checked for repeated IDs yet.
                CheckduplicationPassedQ(0) = False
                CheckduplicationPassedQ(1) = False

                Cursor.Current = Cursors.Default

            Catch ex As Exception
                MyErrorMsgBox(ex.Message)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Lays out page 1: DataGridView1 on the left, the two group grids stacked on the right, and
    ''' the move buttons in the 280-pixel gap between them. For a form 1000 by 700, col1 is 360, so
    ''' the group grids start at x 630 and are 360 wide, each taking about half of the height below
    ''' the top 44 pixels.
    ''' </summary>
    Private Sub SetTabPage1()
        Dim col1 As Integer, row As Integer, col2 As Integer

        col1 = (Size.Width - 280) \ 2
        row = Size.Height - 44
        col2 = Size.Width - col1

        Me.SuspendLayout()
        DataGridView1.SetBounds(-1, 44, col1 + 10, Size.Height - 110)

        Button1.Location = New Size(col1 + 20, row \ 4 + 24)
        Button2.Location = New Size(col1 + 20, 3 * row \ 4 + 10)
        Button3.Location = New Size(col1 + 180, row \ 4 + 24)
        Button4.Location = New Size(col1 + 180, 3 * row \ 4 + 10)
        DataGridView2.SetBounds(col1 + 270, 44, col1, row \ 2 - 40)
        DataGridView3.SetBounds(col1 + 270, 10 + row \ 2, col1, row \ 2 - 30)

        Button2.Visible = True
        Button4.Visible = True
        DataGridView1.Visible = True
        DataGridView2.Visible = True
        DataGridView3.Visible = True

        Me.ResumeLayout(False)


    End Sub

    ''' <summary>
    ''' Copies the rows selected in DataGridView1 into group 1 and clears any results, which no
    ''' longer match the groups. Rows already in group 1 are added again; the repeat check on
    ''' entering page 2 catches them.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim addRows As DataGridViewSelectedRowCollection
        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor

        addRows = DataGridView1.SelectedRows

        If addRows.Count = 0 Then
            MsgBox("No selection has been made!" & vbCrLf & "Click row heads to select rows", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If

        ' The DoEvents loop lets the green colour paint before the copy blocks the interface.
        For i = 0 To 100
            System.Windows.Forms.Application.DoEvents()
            Button1.BackColor = Color.Green

        Next

        AppendDataTable(addRows, 1, DataGridView2)

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        If ListView4.Items.Count > 0 Then ListView4.Items.Clear()

        Cursor.Current = Cursors.Default

        Button1.BackColor = Color.Transparent


    End Sub

    ''' <summary>
    ''' Empties a table by replacing it with a clone that has columns but no rows, then rebinds its
    ''' grid. Table n is cloned from table 2 - n: 0 from 2, 1 from itself and 2 from 0. Callers that
    ''' rebuild a table call this first and then load rows into the new table.
    ''' </summary>
    Private Sub DisposeWorkTable(ByVal NumWorkTable As Integer)

        workTable(NumWorkTable).Dispose()
        workTable(NumWorkTable) = workTable(2 - NumWorkTable).Clone()

        If NumWorkTable = 0 Then
            Try
                DataGridView1.DataSource = workTable(NumWorkTable)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        ElseIf NumWorkTable = 1 Then
            Try
                DataGridView2.DataSource = workTable(NumWorkTable)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Try
                DataGridView3.DataSource = workTable(NumWorkTable)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected rows of a group grid in one of three ways. If every row is selected,
    ''' the table is replaced by an empty clone. Under 1000 selected rows, the DataRows are removed
    ''' from the table one by one. Otherwise the table is rebuilt from MyDataTable with only the
    ''' unselected rows.
    ''' </summary>
    Private Sub RemoveRows(ByRef DataGridViewX As DataGridView, ByVal NumWorkTable As Integer, ByRef deleteRows As DataGridViewSelectedRowCollection)
        Dim i As Integer, j As Integer, myIds() As Integer, NumRows As Integer, itemp As Integer
        Dim TempArray As String()
        With DataGridViewX
            If deleteRows.Count = .Rows.Count Then
                DisposeWorkTable(NumWorkTable)
            ElseIf deleteRows.Count < 1000 Then
                ' The rows leave the table itself: under Mono the bound grid drops its last row
                ' instead of the one given.
                For Each Item As DataRow In deleteRows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView).Row).ToList
                    workTable(NumWorkTable).Rows.Remove(Item)
                Next
            Else

                ' The IDs to keep are collected before DisposeWorkTable rebinds the grid and loses
                ' the selection; -1 marks a selected row.
                NumRows = .Rows.Count : j = .Columns.Count
                ReDim TempArray(j - 1) : ReDim myIds(NumRows - 1)
                For i = 0 To NumRows - 1
                    If .Rows(i).Selected Then
                        myIds(i) = -1
                    Else
                        ' Relies on ID - 1 being the MyDataTable row. This holds for inbreeding,
                        ' where column 0 was set to the row number, and for dyads only when the
                        ' file numbers them 1, 2, 3 in line order.
                        myIds(i) = .Rows(i).Cells(0).Value - 1
                    End If
                Next

                DisposeWorkTable(NumWorkTable)

                System.Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                workTable(NumWorkTable).BeginLoadData()
                For i = 0 To NumRows - 1
                    If myIds(i) > -1 Then
                        For itemp = 0 To j - 1
                            TempArray(itemp) = MyDataTable(myIds(i), itemp)
                        Next
                        workTable(NumWorkTable).LoadDataRow(TempArray, True)
                    End If
                Next
                workTable(NumWorkTable).EndLoadData()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same as Button1_Click, but fills group 2 from the DataGridView1 selection.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim addRows As DataGridViewSelectedRowCollection
        Dim i As Integer

        Cursor.Current = Cursors.WaitCursor

        addRows = DataGridView1.SelectedRows

        If addRows.Count = 0 Then
            MsgBox("No selection has been made!" & vbCrLf & "Click row heads to select rows", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If

        For i = 0 To 100
            System.Windows.Forms.Application.DoEvents()
            Button2.BackColor = Color.Green

        Next

        AppendDataTable(addRows, 2, DataGridView3)

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        If ListView4.Items.Count > 0 Then ListView4.Items.Clear()

        Cursor.Current = Cursors.Default

        Button2.BackColor = Color.Transparent

    End Sub

    ''' <summary>
    ''' Removes the selected rows from group 1. Pressing it while the grid is empty sets ReSetPage1
    ''' to 1, so the next try at page 2 checks both grids for rows again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim deleteRows As DataGridViewSelectedRowCollection
        Dim i As Integer

        If DataGridView2.Rows.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor

            deleteRows = DataGridView2.SelectedRows

            If deleteRows.Count = 0 Then
                MsgBox("No selection has been made!" & vbCrLf & "Click row heads to select rows", MsgBoxStyle.Information, "Information")
                Exit Sub
            End If

            If deleteRows.Count = DataGridView2.RowCount Then
                ' Emptying the group lowers 2 to 1, so page 2 rechecks the row counts, or 1 to 0,
                ' so it is refused outright until page 1 is revisited.
                If ReSetPage1 > 0 Then ReSetPage1 -= 1S
            End If

            For i = 0 To 100
                System.Windows.Forms.Application.DoEvents()
                Button3.BackColor = Color.Green

            Next


            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            RemoveRows(DataGridView2, 1, deleteRows)
            If ListView4.Items.Count > 0 Then ListView4.Items.Clear()

            Cursor.Current = Cursors.Default

            Button3.BackColor = Color.Transparent

        Else
            ReSetPage1 = 1S
        End If

    End Sub

    ''' <summary>
    ''' Callers pass a non-empty selection, because addRows(0) sets the column count.
    ''' </summary>
    Private Sub AppendDataTable(ByVal addRows As DataGridViewSelectedRowCollection, ByVal NumWorkTable As Integer, ByVal myDataGridView As System.Windows.Forms.DataGridView)
        Dim RowNumMyGridView As Integer, RowNumAddRows As Integer, ColumnCount As Integer
        Dim row As DataGridViewRow, TempArray As String(), myIds() As Integer, k As Integer, j As Integer

        RowNumMyGridView = myDataGridView.RowCount
        RowNumAddRows = addRows.Count
        ColumnCount = addRows(0).Cells.Count

        ReDim TempArray(ColumnCount - 1)

        ' When the grid holds fewer than ten times the rows being added, the table is rebuilt in
        ' one load from MyDataTable by ID - 1, with existing rows first. Otherwise the selected
        ' rows are appended one by one from their cell values. Example: 50 rows plus 10 added is
        ' rebuilt (50 < 100); 200 rows plus 10 are appended.
        If RowNumAddRows > 0 AndAlso RowNumMyGridView < 10 * RowNumAddRows Then
            'switch to one-command-two-time databinding to expedite the processing time
            ReDim myIds(RowNumMyGridView + RowNumAddRows - 1)
            For j = 0 To RowNumMyGridView - 1
                ' Same ID - 1 rule as in RemoveRows: the first-column ID must name the MyDataTable
                ' row.
                myIds(j) = myDataGridView.Rows(j).Cells(0).Value - 1
            Next
            k = RowNumMyGridView - 1
            For Each row In addRows
                k = k + 1 : myIds(k) = row.Cells(0).Value - 1
            Next
            'dispose workTable and populate workTable with WorkDataTable
            DisposeWorkTable(NumWorkTable)
            workTable(NumWorkTable).BeginLoadData()
            For j = 0 To RowNumMyGridView + RowNumAddRows - 1
                For k = 0 To ColumnCount - 1
                    TempArray(k) = MyDataTable(myIds(j), k)
                Next
                workTable(NumWorkTable).LoadDataRow(TempArray, True)
            Next
            workTable(NumWorkTable).EndLoadData()
        Else
            'the routine below is for the case of adding a few rows from workTable(0)
            workTable(NumWorkTable).BeginLoadData()
            For Each row In addRows
                For j = 0 To ColumnCount - 1
                    TempArray(j) = row.Cells(j).Value
                Next
                workTable(NumWorkTable).LoadDataRow(TempArray, True)
            Next
            workTable(NumWorkTable).EndLoadData()
        End If

        ' New rows can repeat IDs already present, so this group's repeat check must run again.
        CheckduplicationPassedQ(NumWorkTable - 1) = False
    End Sub

    ''' <summary>
    ''' Same as Button3_Click for group 2 and DataGridView3.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim deleteRows As DataGridViewSelectedRowCollection
        Dim i As Integer


        If DataGridView3.Rows.Count > 0 Then
            Cursor.Current = Cursors.WaitCursor

            deleteRows = DataGridView3.SelectedRows

            If deleteRows.Count = 0 Then
                MsgBox("No selection has been made!" & vbCrLf & "Click row heads to select rows", MsgBoxStyle.Information, "Information")
                Exit Sub
            End If

            If deleteRows.Count = DataGridView3.RowCount Then
                If ReSetPage1 > 0 Then ReSetPage1 -= 1S
            End If

            For i = 0 To 100
                System.Windows.Forms.Application.DoEvents()
                Button4.BackColor = Color.Green

            Next

            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            RemoveRows(DataGridView3, 2, deleteRows)

            If ListView4.Items.Count > 0 Then ListView4.Items.Clear()

            Cursor.Current = Cursors.Default

            Button4.BackColor = Color.Transparent

        Else
            ReSetPage1 = 1S
        End If

    End Sub

    ''' <summary>
    ''' Runs the test. Estimator values are split into IDs in both groups (sample0), only in group 1
    ''' (sample1) and only in group 2 (sample2); both observed means include sample0. Each replicate
    ''' deals the pooled values at random back into those three sizes and records mean1 - mean2. The
    ''' sorted replicates give the summary shown in ListView4.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim msg As String, NumCols As Integer
        Dim mark1() As Boolean, mark2() As Boolean, SampleSize() As Integer, sample0() As Double
        Dim Columni As Integer, myval() As Double
        Dim m0 As Integer
        Dim sample1() As Double, sample2() As Double, Result(,) As Double
        Dim tempind() As Integer, permuP As Int16, MyWorkObs() As Double
        Dim ivar As Integer, iSample As Integer
        Dim Tsample() As Double, Tvariance() As Double
        Dim firstrow As ListViewItem, secondrow As ListViewItem, thirdrow As ListViewItem, fourthrow As ListViewItem
        Dim j As Integer

        msg = ""
        If TextBox1.Text = vbNullString Then
            msg = "The number of bootstrapping samples is not provided!"
        Else
            Try
                NumSamples = CInt(TextBox1.Text)
                ' CInt rounds, so the text 1500.5 gives 1500, and comparing that with the text as
                ' a number catches the fraction. A range message set afterwards replaces the
                ' integer message. Text that is not a number makes CInt throw, and its message is
                ' shown.
                If NumSamples <> TextBox1.Text Then
                    msg = "The number of bootstrapping samples must be an integer!"
                End If
                If NumSamples < 1000 Then
                    msg = "The number of bootstrapping samples is too small!" & vbCrLf & "The minimum number of bootstrapping samples is 1000"
                ElseIf NumSamples > 1000000 Then
                    msg = "The number of bootstrapping samples is too large!" & vbCrLf & "The maximum number of bootstrapping samples is 1000000"
                End If
            Catch ex As Exception
                msg = ex.Message
            End Try
        End If
        If msg <> "" Then
            MyErrorMsgBox(msg) : Exit Sub
        End If

        ' The last column holds the estimate. When genotypes were simulated it holds the true
        ' value instead, and the estimate is one column to the left. Reading Rows(0) needs group 1
        ' to have a row, which the entry check for page 2 requires.
        NumCols = DataGridView2.Rows(0).Cells.Count - 1

        If SimulateGenotype Then
            NumCols = NumCols - 1
        End If

        'obtain the indices of observations (MyworkObs)
        mark1 = New Boolean(MaxId) {} : mark2 = New Boolean(MaxId) {}
        Array.Clear(mark1, 0, MaxId) : Array.Clear(mark2, 0, MaxId)
        SampleSize = New Integer(2) {}
        SampleSize(0) = DataGridView2.RowCount
        SampleSize(1) = DataGridView3.RowCount

        With ProgressBar1
            .Minimum = 0 : .Maximum = SampleSize(0) + SampleSize(1) : .Value = 0 : .Visible = True
        End With
        Label3.Text = "Preparing data!" : Label3.Visible = True
        System.Windows.Forms.Application.DoEvents() : Cursor.Current = Cursors.WaitCursor

        With DataGridView2
            For Columni = 0 To .RowCount - 1
                mark1(CInt(.Rows(Columni).Cells(0).Value)) = True
                ProgressBar1.Value = Columni
            Next
        End With
        With DataGridView3
            For Columni = 0 To .RowCount - 1
                mark2(CInt(.Rows(Columni).Cells(0).Value)) = True
                ProgressBar1.Value = Columni + SampleSize(0)
            Next
        End With

        Label3.Visible = False : ProgressBar1.Visible = False

        For i = 0 To 2
            SampleSize(i) = 0
        Next
        ' myval pools all of group 1's values plus group 2's exclusive ones, so a shared ID
        ' contributes once. Columni ends as the pool size n0 + n1 + n2.
        ReDim myval(DataGridView2.RowCount + DataGridView3.RowCount)
        Columni = 0
        With ProgressBar1
            .Maximum = DataGridView2.RowCount + DataGridView3.RowCount : .Value = 0 : .Visible = True
        End With
        Label3.Visible = True : System.Windows.Forms.Application.DoEvents() : Cursor.Current = Cursors.WaitCursor
        ' sample0 is sized from group 1, whose loop fills it (duplicated rows can share more values
        ' than group 2 has rows), and trimmed with the other samples once the real counts are known.
        ReDim sample0(DataGridView2.RowCount - 1)
        ReDim sample1(DataGridView2.RowCount - 1) : ReDim sample2(DataGridView3.RowCount - 1)
        With DataGridView2
            For j = 0 To .RowCount - 1
                myval(Columni) = CDbl(.Rows(j).Cells(NumCols).Value)
                ' A group 1 row whose ID is also in group 2 is shared and goes to sample0. The
                ' group 2 loop skips those IDs.
                If mark2(CInt(.Rows(j).Cells(0).Value)) Then
                    sample0(SampleSize(0)) = myval(Columni)
                    SampleSize(0) += 1
                Else
                    sample1(SampleSize(1)) = myval(Columni)
                    SampleSize(1) += 1
                End If
                Columni += 1
                ProgressBar1.Value = j
            Next
        End With
        With DataGridView3
            For j = 0 To .RowCount - 1
                If mark1(CInt(.Rows(j).Cells(0).Value)) = False Then
                    sample2(SampleSize(2)) = CDbl(.Rows(j).Cells(NumCols).Value)
                    myval(Columni) = sample2(SampleSize(2))
                    SampleSize(2) += 1 : Columni += 1
                End If
                With ProgressBar1
                    .Value += 1
                End With
            Next
        End With

        Label3.Visible = False : ProgressBar1.Visible = False

        ' Arrays are trimmed to the counts found; a count of 0 leaves an empty array.
        If UBound(myval) > Columni - 1 Then ReDim Preserve myval(Columni - 1)
        m0 = 0
        If UBound(sample0) > SampleSize(0) - 1 Then ReDim Preserve sample0(SampleSize(0) - 1)
        If UBound(sample1) > SampleSize(1) - 1 Then ReDim Preserve sample1(SampleSize(1) - 1)
        If UBound(sample2) > SampleSize(2) - 1 Then ReDim Preserve sample2(SampleSize(2) - 1)

        ReDim Result(1, 1) : ReDim Tsample(2) : ReDim Tvariance(2)
        ' Result row 0 holds group 1's mean and variance, and row 1 holds group 2's.
        DetermineMeanVar(sample0, sample1, sample2, SampleSize, Result)
        Tsample(1) = Result(0, 0) : Tvariance(1) = Result(0, 1)
        Tsample(2) = Result(1, 0) : Tvariance(2) = Result(1, 1)

        With ProgressBar1
            .Maximum = NumSamples - 1 : .Value = 0 : .Visible = True
        End With
        Label3.Text = "Boostrapping!" : Label3.Visible = True
        System.Windows.Forms.Application.DoEvents() : Cursor.Current = Cursors.WaitCursor

        ReDim SimuDifference(NumSamples - 1) : ReDim tempind(Columni - 1)

        ' The smaller exclusive group is drawn explicitly and the larger one takes what is left,
        ' which needs fewer random draws.
        If SampleSize(1) < SampleSize(2) Then
            permuP = 1
        Else
            permuP = 2
        End If

        ReDim MyWorkObs(2)

        System.Windows.Forms.Application.DoEvents() : Cursor.Current = Cursors.WaitCursor

        SimuSummary(0) = 0 : SimuSummary(1) = 0
        For iSample = 0 To NumSamples - 1
            ProgressBar1.Value = iSample
            For j = 0 To Columni - 1
                tempind(j) = j
            Next
            ' Each replicate starts from the identity order. MyWorkObs(0) to (2) collect the sums
            ' dealt to the shared, group 1 and group 2 parts.
            Array.Clear(MyWorkObs, 0, 3)
            m0 = Columni
            For j = 0 To SampleSize(0) - 1
                ' After the decrement ivar falls in 0..m0, each with equal chance. Moving
                ' tempind(m0) into the used slot shrinks the live range, so no value is drawn twice
                ' in one replicate.
                m0 -= 1 : ivar = CInt(Int(Rnd() * (m0 + 1.0)))
                MyWorkObs(0) += myval(tempind(ivar))
                tempind(ivar) = tempind(m0)
            Next
            For j = 0 To SampleSize(permuP) - 1
                m0 -= 1 : ivar = CInt(Int(Rnd() * (m0 + 1.0)))
                MyWorkObs(permuP) += myval(tempind(ivar))
                tempind(ivar) = tempind(m0)
            Next
            ' The m0 values not drawn go to the other exclusive group, so each pooled value is
            ' used exactly once.
            For j = 0 To m0 - 1
                MyWorkObs(3 - permuP) += myval(tempind(j))
            Next
            ' Uses the same mean formula as the observed one, with the shared sum counted in both
            ' groups. Example: pool {3,1,5} with n0 = n1 = n2 = 1, dealing 5 to shared, 1 to group
            ' 1 and 3 to group 2, gives (5+1)/2 - (5+3)/2 = -1.
            SimuDifference(iSample) = (MyWorkObs(0) + MyWorkObs(1)) / (SampleSize(0) + SampleSize(1)) - (MyWorkObs(0) + MyWorkObs(2)) / (SampleSize(0) + SampleSize(2))
            SimuSummary(0) += SimuDifference(iSample) : SimuSummary(1) += SimuDifference(iSample) ^ 2
        Next

        Array.Sort(SimuDifference)
        ' The variance is the mean of squares minus the squared mean, divided by NumSamples.
        ' Quantile p is the sorted entry at Int(NumSamples * p): for 1000 replicates the 2.5% and
        ' 97.5% quantiles are entries 25 and 975.
        SimuSummary(0) /= NumSamples : SimuSummary(1) = SimuSummary(1) / NumSamples - SimuSummary(0) ^ 2
        SimuSummary(2) = SimuDifference(0) : SimuSummary(3) = SimuDifference(NumSamples - 1)
        SimuSummary(4) = SimuDifference(Int(NumSamples * 0.01)) : SimuSummary(5) = SimuDifference(Int(NumSamples * 0.025))
        SimuSummary(6) = SimuDifference(Int(NumSamples * 0.05)) : SimuSummary(7) = SimuDifference(Int(NumSamples * 0.95))
        SimuSummary(8) = SimuDifference(Int(NumSamples * 0.975)) : SimuSummary(9) = SimuDifference(Int(NumSamples * 0.99))

        ' Four rows in ten columns: labels and values for the observed groups, then labels and
        ' values for the replicates. Group sizes count shared IDs in both groups. The graph
        ' buttons read the observed difference back from row 1, sub-item 6.
        With ListView4
            .Columns.Clear() : .Items.Clear()
            For Columni = 0 To 9
                .Columns.Add(" ", 100)
            Next Columni
            firstrow = New System.Windows.Forms.ListViewItem(New String() {"n1", "Mean1", "Variance1", "n2", "Mean2", "Variance2", "Mean1-Mean2"})
            .Items.Add(firstrow)
            secondrow = New ListViewItem((SampleSize(0) + SampleSize(1)).ToString)
            With secondrow
                .SubItems.Add(String.Format("{0:E4}", Tsample(1))) : .SubItems.Add(String.Format("{0:E4}", Tvariance(1))) : .SubItems.Add((SampleSize(0) + SampleSize(2)).ToString)
                .SubItems.Add(String.Format("{0:E4}", Tsample(2))) : .SubItems.Add(String.Format("{0:E4}", Tvariance(2))) : .SubItems.Add(String.Format("{0:E4}", Tsample(1) - Tsample(2)))
            End With
            .Items.Add(secondrow)
            thirdrow = New System.Windows.Forms.ListViewItem(New String() {"Mean", "Variance", "Minimum", "Maximum", "1% quantile", "2.5% quantile", "5% quantile", "95% quantile", "97.5% quantile", "99% quantile"})
            .Items.Add(thirdrow)
            fourthrow = New System.Windows.Forms.ListViewItem(String.Format("{0:E4}", SimuSummary(0)))
            For j = 1 To 9
                fourthrow.SubItems.Add(String.Format("{0:E4}", SimuSummary(j)))
            Next j
            .Items.Add(fourthrow)
        End With

        PaintAlternatingBackColor(ListView4, Color.Beige, Color.Snow)
        Label3.Visible = False : ProgressBar1.Visible = False : ReSetListView4 = 0
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Computes the means and variances, divided by n and not n - 1, of group 1 (sample0 plus
    ''' sample1) and group 2 (sample0 plus sample2) from sums and sums of squares. Example: sample0
    ''' {3}, sample1 {1} and sample2 {5} give group 1 mean 2 and variance (9+1)/2 - 4 = 1, and group
    ''' 2 mean 4 and variance 1. A group with no values gives NaN.
    ''' </summary>
    Private Sub DetermineMeanVar(ByVal sample0 As Double(), ByVal sample1 As Double(), ByVal sample2 As Double(), _
                                 ByVal SampleSize As Integer(), ByRef Result As Double(,))
        Dim I0 As Integer, I1 As Integer, iSample As Integer

        For I0 = 0 To 1
            For I1 = 0 To 1
                Result(I0, I1) = 0
            Next
        Next

        For iSample = 0 To SampleSize(0) - 1
            Result(0, 0) += sample0(iSample) : Result(1, 0) += sample0(iSample)
            Result(0, 1) += sample0(iSample) ^ 2 : Result(1, 1) += sample0(iSample) ^ 2
        Next

        For iSample = 0 To SampleSize(1) - 1
            Result(0, 0) += sample1(iSample)
            Result(0, 1) += sample1(iSample) ^ 2
        Next

        For iSample = 0 To SampleSize(2) - 1
            Result(1, 0) += sample2(iSample)
            Result(1, 1) += sample2(iSample) ^ 2
        Next

        Result(0, 0) /= SampleSize(0) + SampleSize(1)
        Result(0, 1) = Result(0, 1) / (SampleSize(0) + SampleSize(1)) - Result(0, 0) ^ 2
        Result(1, 0) /= SampleSize(0) + SampleSize(2)
        Result(1, 1) = Result(1, 1) / (SampleSize(0) + SampleSize(2)) - Result(1, 0) ^ 2
    End Sub

    ''' <summary>
    ''' Plots the sorted replicate differences against cumulative frequency (i + 1)/NumSamples; with
    ''' 1000 replicates the y values run 0.001, 0.002 up to 1. Reference lines mark the six
    ''' quantiles and the observed difference.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim iValue As Integer, Ncases As Integer, Xvalue As Double(), iObs As Integer, myGraph As Module1.DPLOT

        'Exit if Listview4.Items.Count < 1

        If ListView4.Items.Count < 1 Then
            MsgBox("No data for graphing. Please do bootstrapping first!", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If

        Ncases = NumSamples
        ReDim Xvalue(Ncases - 1)
        For iValue = 0 To Ncases - 1
            Xvalue(iValue) = (iValue + 1) / NumSamples
        Next
        Dim textinfo As String = ""

        'Declare object myGraph
        myGraph = New Module1.DPLOT
        'Initialize the graphing variables to their default values
        myGraph.Initialize()

        'Specify my own values for some of the variables in mgraph
        myGraph.Version = 3
        myGraph.DataFormat = 2

        myGraph.ScaleCode = 1
        myGraph.MaxCurves = 1
        myGraph.MaxPoints = Ncases
        myGraph.NumCurves = 1
        myGraph.LegendX = 0.05F
        myGraph.LegendY = 0.05F
        myGraph.NP(0) = Ncases

        If RadioButton1.Checked Then
            myGraph.XAxis = "Mean difference in inbreeding between groups (Estimator " & ListBox1.Items(ListBox1.SelectedIndex).ToString & ")"
        Else
            myGraph.XAxis = "Mean difference in " & ListBox2.Items(ListBox2.SelectedIndex).ToString & " between groups (Estimator " & ListBox1.Items(ListBox1.SelectedIndex).ToString & ")"
        End If
        myGraph.YAxis = "Cumulative Frequency"

        Dim rangeX As Double, valueX As Double, minX As Double, maxX As Double, valueScale As Double

        ' The x range covers the replicates and the observed value, widened on each side by a
        ' hundredth of the replicate span (a tenth of rangeX).
        rangeX = (SimuSummary(3) - SimuSummary(2)) / 10
        ' The observed difference is parsed from its E4 text, so it carries only five significant
        ' digits.
        valueX = CDbl(ListView4.Items(1).SubItems(6).Text)

        minX = SimuSummary(2)
        maxX = SimuSummary(3)

        If valueX < minX Then minX = valueX
        If valueX > maxX Then maxX = valueX

        minX = minX - rangeX * 0.1
        maxX = maxX + rangeX * 0.1

        textinfo = "[ManualScale(" & minX & "," & 0 & "," & maxX & "," & 1 & ")]"

        ' iValue ends as the first k from 1 to 8 with rangeX above 10^-k, or 9 if there is none.
        ' rangeX 0.005 gives 3, which becomes the axis's decimal digits.
        valueScale = 0.1
        For iValue = 1 To 8
            If rangeX > valueScale Then
                Exit For
            End If
            valueScale = valueScale * 0.1
        Next iValue

        ' The tick spacing is rangeX, a tenth of the replicate span.
        textinfo = textinfo & "[DecimalDigits(0," & iValue & ")][TickInterval(1," & rangeX & ",.1)]"

        textinfo = textinfo & "[Caption(""Plot Results from Bootstrapping"")]"

        textinfo = textinfo & "[GridLines(0)][DocMaximize()][ClearEditFlag()]"

        textinfo = textinfo & "[Color(1,255,0,0)][LineType(1,1)]"

        textinfo = textinfo & "[RefLine(0,1,40000,30," & SimuSummary(4) & ",""1% quantile"")]"
        textinfo = textinfo & "[RefLine(0,2,20000,30," & SimuSummary(5) & ",""2.5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,3,5000,30," & SimuSummary(6) & ",""5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,3,5000,30," & SimuSummary(7) & ",""95% quantile"")]"
        textinfo = textinfo & "[RefLine(0,2,20000,30," & SimuSummary(8) & ",""97.5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,1,40000,30," & SimuSummary(9) & ",""99% quantile"")]"
        textinfo = textinfo & "[RefLine(0,1,0,50," & valueX & ",""Observed"")]"

        textinfo = textinfo & "[AppShow()]"


        'Display the graph
        iObs = Module1.DPlot_Plot8(myGraph, SimuDifference(0), Xvalue(0), textinfo)

    End Sub

    ''' <summary>
    ''' Plots a 100-bin relative-frequency histogram of the replicate differences. It uses the same
    ''' reference lines and x-range rule as Button7_Click, with the y axis topped at the highest
    ''' bin.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim NumBins As Integer, iObs As Integer, iValue As Integer, iBin As Integer, Xbin() As Double
        Dim Xvalue() As Double, YScale As Double, ComputeDiff As Double, myGraph As DPLOT
        Dim rangeX As Double, valueX As Double, minX As Double, maxX As Double, valueScale As Double

        'Exit if Listview4.Items.Count < 1

        If ListView4.Items.Count < 1 Then
            MsgBox("No data for graphing. Please do bootstrapping first!", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If

        NumBins = 100
        ReDim Xvalue(NumBins - 1)
        ReDim Xbin(NumBins - 1)
        ' Edges step evenly from just below the smallest to just above the largest difference, 99
        ' steps between 100 edges. The 1e-6 margins keep the extremes strictly inside. Example:
        ' min 0 and max 0.99 give a step of 0.01.
        ComputeDiff = (SimuDifference(NumSamples - 1) - SimuDifference(0)) / (NumBins - 1)
        Xbin(0) = SimuDifference(0) - 0.000001
        For iBin = 1 To NumBins - 2
            Xbin(iBin) = Xbin(iBin - 1) + ComputeDiff
        Next
        Xbin(NumBins - 1) = SimuDifference(NumSamples - 1) + 0.000001

        For iValue = 0 To NumBins - 1
            Xvalue(iValue) = 0
        Next
        iObs = 0
        ' Because SimuDifference is sorted, the search for each value starts at the bin the
        ' previous value fell in. Bin k counts values from edge k - 1 up to below edge k and is
        ' plotted at edge k, so bin 0 stays empty. If all differences are equal the step is 0, and
        ' every value falls in the last bin.
        For iBin = 0 To NumSamples - 1
            For iValue = iObs To NumBins - 1
                If SimuDifference(iBin) < Xbin(iValue) Then
                    Xvalue(iValue) = Xvalue(iValue) + 1
                    iObs = iValue
                    Exit For
                End If
            Next iValue
        Next
        YScale = 0
        For iValue = 0 To NumBins - 1
            ' Counts become fractions of NumSamples, and YScale keeps the largest one for the top
            ' of the axis.
            Xvalue(iValue) = Xvalue(iValue) / NumSamples
            If YScale < Xvalue(iValue) Then YScale = Xvalue(iValue)
        Next
        Dim textinfo As String = ""

        'Declare object myGraph
        myGraph = New DPLOT
        'Initialize the graphing variables to their default values
        myGraph.Initialize()

        'Specify my own values for some of the variables in mgraph
        myGraph.Version = 3
        myGraph.DataFormat = 2

        myGraph.ScaleCode = 1
        myGraph.MaxCurves = 1
        myGraph.MaxPoints = NumBins
        myGraph.NumCurves = 1
        myGraph.LegendX = 0.05F
        myGraph.LegendY = 0.05F
        myGraph.NP(0) = NumBins

        If RadioButton1.Checked Then
            myGraph.XAxis = "Mean difference in inbreeding between groups (Estimator " & ListBox1.Items(ListBox1.SelectedIndex).ToString & ")"
        Else
            myGraph.XAxis = "Mean difference in " & ListBox2.Items(ListBox2.SelectedIndex).ToString & " between groups (Estimator " & ListBox1.Items(ListBox1.SelectedIndex).ToString & ")"
        End If
        myGraph.YAxis = "Frequency"

        rangeX = (Xbin(NumBins - 1) - Xbin(0)) / 10
        valueX = CDbl(ListView4.Items(1).SubItems(6).Text)

        minX = Xbin(0)
        maxX = Xbin(NumBins - 1)

        If valueX < minX Then minX = valueX
        If valueX > maxX Then maxX = valueX

        minX = minX - rangeX * 0.1
        maxX = maxX + rangeX * 0.1

        textinfo = "[ManualScale(" & minX & "," & 0 & "," & maxX & "," & YScale & ")]"

        valueScale = 0.1
        For iValue = 1 To 8
            If rangeX > valueScale Then
                Exit For
            End If
            valueScale = valueScale * 0.1
        Next iValue

        textinfo = textinfo & "[DecimalDigits(0," & iValue & ")]"

        textinfo = textinfo & "[Caption(""Plot Results from Bootstrapping"")]"

        textinfo = textinfo & "[GridLines(0)][DocMaximize()][ClearEditFlag()]"

        textinfo = textinfo & "[Color(1,255,0,0)][LineType(1,1)]"

        textinfo = textinfo & "[RefLine(0,1,40000,30," & SimuSummary(4) & ",""1% quantile"")]"
        textinfo = textinfo & "[RefLine(0,2,20000,30," & SimuSummary(5) & ",""2.5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,3,5000,30," & SimuSummary(6) & ",""5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,3,5000,30," & SimuSummary(7) & ",""95% quantile"")]"
        textinfo = textinfo & "[RefLine(0,2,20000,30," & SimuSummary(8) & ",""97.5% quantile"")]"
        textinfo = textinfo & "[RefLine(0,1,40000,30," & SimuSummary(9) & ",""99% quantile"")]"
        textinfo = textinfo & "[RefLine(0,1,0,50," & valueX & ",""Observed"")]"

        textinfo = textinfo & "[AppShow()]"


        'Display the graph
        iObs = DPlot_Plot8(myGraph, Xbin(0), Xvalue(0), textinfo)

    End Sub

    ''' <summary>
    ''' When both groups have rows, offers to save their IDs as ProjectPath\name.Grp.F or .Grp.R, in
    ''' the layout TabControl1_SelectedIndexChanged reads back: count, IDs, count, IDs, one per
    ''' line. An empty name, which is what InputBox gives on Cancel, saves nothing. The form closes
    ''' in every case, since e.Cancel is never set.
    ''' </summary>
    Private Sub Form11_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim SaveYN As Boolean
        Dim iQuests As System.Windows.Forms.DialogResult

        'Ask whether the editted Grouping infos to be exported
        SaveYN = False
        If DataGridView2.Rows.Count > 0 AndAlso DataGridView3.Rows.Count > 0 Then
            SaveYN = True
        End If
        If SaveYN Then
            iQuests = MessageBox.Show("Save the groupings?", "Inquiry", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iQuests = System.Windows.Forms.DialogResult.No Then
                SaveYN = False
            End If
        End If
        If SaveYN Then
            Dim outputfilename As Object
            outputfilename = InputBox("Please input the file name?", "Name of the file to be saved")
            If outputfilename.ToString.Length > 0 Then
                If RadioButton1.Checked = True Then
                    outputfilename = ProjectPath & "\" & outputfilename & ".Grp.F"
                Else
                    outputfilename = ProjectPath & "\" & outputfilename & ".Grp.R"
                End If

                Dim newtext As String
                newtext = ""
                newtext = newtext & DataGridView2.Rows.Count.ToString & vbCrLf
                For i = 0 To DataGridView2.Rows.Count - 1
                    newtext = newtext & DataGridView2.Rows(i).Cells(0).Value & vbCrLf
                Next

                newtext = newtext & DataGridView3.Rows.Count.ToString & vbCrLf
                For i = 0 To DataGridView3.Rows.Count - 1
                    newtext = newtext & DataGridView3.Rows(i).Cells(0).Value & vbCrLf
                Next

                Try
                    System.IO.File.WriteAllText(outputfilename, newtext, System.Text.Encoding.ASCII)

                Catch ex As Exception
                    MyErrorMsgBox(ex.ToString)
                    ' A failed write is reported and the DPlot_Start step below is skipped.
                    Exit Sub
                End Try
            End If
        End If

        Dim jobs As Integer
        Call DPlot_Start(1, jobs) 'obtain number of jobs
        If jobs = 1 Then
            Call DPlot_Command(0, "[FileExit()]")
        End If

    End Sub

    ''' <summary>
    ''' A new sample count makes the shown results stale. The empty list also blocks the graph
    ''' buttons until Button5 runs again.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ListView4.Columns.Clear()
        ListView4.Items.Clear()
    End Sub

    ''' <summary>
    ''' Clicking any column header offers to copy the results table to the clipboard.
    ''' </summary>
    Private Sub ListView4_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView4.ColumnClick
        Dim iDialogAnswer As System.Windows.Forms.DialogResult

        iDialogAnswer = MessageBox.Show("Copy the table to clipboard?", "Inquiry", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If iDialogAnswer = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        CopyListViewToClipboard(ListView4)
    End Sub


End Class
