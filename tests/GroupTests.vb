Imports Coancestry

''' <summary>
''' Drives Form11's group-difference test from start to finish. Dyads are chosen into two groups,
''' the bootstrap count is checked, results are computed and plotted, and the groups are saved to a
''' .Grp.R file and loaded again. Form11's buttons act on whatever rows are selected in its grids,
''' which SelectRows sets up. Fill builds the Action(Of Form) that UI.Answer's timer runs on a file
''' or input dialog. Cells reads a result row of ListView4 as strings.
''' </summary>
Public Class GroupTests

    ''' <summary>
    ''' Returns every subitem in order, including the first, which carries the item's own text.
    ''' </summary>
    Private Shared Function Cells(ByVal item As ListViewItem) As String()
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray
    End Function

    ''' <summary>
    ''' The selection is cleared first, so only the listed row indexes end up selected for the next
    ''' button press.
    ''' </summary>
    Private Shared Sub SelectRows(ByVal grid As DataGridView, ByVal ParamArray rows() As Integer)
        grid.ClearSelection()
        For Each r As Integer In rows
            grid.Rows(r).Selected = True
        Next
    End Sub

    ' Fills the first text box (or editable combo box) of a dialog (the input box, the file dialog) and presses its button.
    Private Shared Function Fill(ByVal text As String, ByVal button As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim all As New List(Of Control)
                   Dim walk As Action(Of Control) = Sub(c)
                                                        all.Add(c)
                                                        For Each child As Control In c.Controls
                                                            walk(child)
                                                        Next
                                                    End Sub
                   walk(dialog)
                   ' The walk is depth-first and starts at the dialog, so it also finds boxes
                   ' nested inside panels. A ComboBox counts only in DropDown style, since that is
                   ' the style that accepts typed text.
                   all.First(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = text
                   ' The click is posted so that this timer tick ends before the dialog closes,
                   ' and any message it raises is answered on a later tick. "&" is removed because
                   ' mnemonics put it into button captions.
                   ClickLater(all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button))
               End Sub
    End Function

    <Fact>
    Public Sub GroupsAreBootstrappedPlottedSavedAndLoadedAgain()
        UI.Run(Sub()
                   Dim folder As String = ViewTests.HandProject()
                   MainForm.TestGroupDifferenceToolStripMenuItem.PerformClick()
                   Dim f11 As Form11 = Forms.Form11
                   UI.Answer()
                   f11.TabControl1.SelectedIndex = 1
                   ' HandProject's three dyads fill the dyad grid on the second tab.
                   Assert.Equal(3, f11.DataGridView1.Rows.Count)
                   SelectRows(f11.DataGridView1, 0) : f11.Button1.PerformClick()
                   SelectRows(f11.DataGridView1, 0) : f11.Button2.PerformClick()
                   ' At this point group 1 holds dyad 1, and group 2 holds dyads 1, 2 and 3.
                   SelectRows(f11.DataGridView1, 1, 2) : f11.Button2.PerformClick()
                   Assert.Equal(3, f11.DataGridView3.Rows.Count)
                   ' Dyad 1, the first row, backs out of group 2 again.
                   SelectRows(f11.DataGridView3, 0) : f11.Button4.PerformClick()
                   Assert.Equal(1, f11.DataGridView2.Rows.Count)
                   Assert.Equal({"2", "3"}, f11.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(x) x))
                   f11.TabControl1.SelectedIndex = 2
                   UI.Answer()
                   ' These values are rejected in turn: 999 as too small, 1000.5 as not an
                   ' integer, and 2000000 as too large. Each gives one message and starts no
                   ' bootstrap.
                   For Each count As String In {"999", "1000.5", "2000000"}
                       f11.TextBox1.Text = count : f11.Button5.PerformClick()
                   Next
                   Assert.Equal(3, UI.Messages.Count)
                   Assert.Contains("too small", UI.Messages(0)) : Assert.Contains("must be an integer", UI.Messages(1)) : Assert.Contains("too large", UI.Messages(2))
                   f11.TextBox1.Text = "1000" : f11.Button5.PerformClick()
                   ' Group 1: dyad 1 (TrioML 0.1); group 2: dyads 2 and 3 (0.3, 0.5): variance 0.01.
                   Assert.Equal({"1", "1.0000E-001", "0.0000E+000", "2", "4.0000E-001", "1.0000E-002", "-3.0000E-001"}, Cells(f11.ListView4.Items(1)))
                   Dim q() As Double = Cells(f11.ListView4.Items(3)).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray
                   ' Once reordered, the values must be non-decreasing: column 2 is lowest, column
                   ' 3 is highest, and columns 4 to 9 rise between them.
                   Dim ordered() As Double = {q(2), q(4), q(5), q(6), q(7), q(8), q(9), q(3)}
                   Assert.Equal(ordered.OrderBy(Function(x) x), ordered)
                   Assert.Contains("Curve 1 (1000 points)", ViewTests.Plot(Sub() f11.Button7.PerformClick()))
                   Assert.Contains("DPlot:", ViewTests.Plot(Sub() f11.Button6.PerformClick()))
                   ' Closing the form asks whether to save. The answer is Yes, and the file dialog
                   ' is given "mygroups", which produces mygroups.Grp.R in the project folder.
                   UI.Answer("Yes", Fill("mygroups", "OK"))
                   f11.Close()
                   ' Group 1's size and dyads, then group 2's.
                   Dim saved() As String = Split(File.ReadAllText(Path.Combine(folder, "mygroups.Grp.R")), vbCrLf)
                   ' Group 2's dyads are compared in sorted order because the grid's row order is
                   ' not fixed.
                   Assert.Equal({"1", "1", "2"}, saved.Take(3)) : Assert.Equal({"2", "3"}, saved.Skip(3).Take(2).OrderBy(Function(x) x))
                   MainForm.TestGroupDifferenceToolStripMenuItem.PerformClick()
                   ' Opening Form11 again asks whether to load groups. The open dialog receives
                   ' the full path of the saved file.
                   UI.Answer("Yes", Fill(Path.Combine(folder, "mygroups.Grp.R"), "Open"))
                   Forms.Form11.TabControl1.SelectedIndex = 1
                   Assert.Equal(1, Forms.Form11.DataGridView2.Rows.Count) : Assert.Equal(2, Forms.Form11.DataGridView3.Rows.Count)
                   ' Dyad 2, also in group 2, three times in group 1: more shared values than group 2 has rows.
                   For k As Integer = 1 To 3
                       SelectRows(Forms.Form11.DataGridView1, 1) : Forms.Form11.Button1.PerformClick()
                   Next
                   UI.Answer("Yes")
                   Forms.Form11.TabControl1.SelectedIndex = 2
                   Assert.Contains("duplicated rows within grouping 1", UI.Messages.Single)
                   Forms.Form11.TextBox1.Text = "1000" : Forms.Form11.Button5.PerformClick()
                   ' Cells 0, 1, 3 and 4 are kept. Group 1's four rows, dyad 1 once and dyad 2
                   ' three times, give 4 and a mean of (0.1 + 3 × 0.3) / 4 = 0.25.
                   Assert.Equal({"4", "2.5000E-001", "4", "3.5000E-001"}, Cells(Forms.Form11.ListView4.Items(1)).Where(Function(s, i) i = 0 OrElse i = 1 OrElse i = 3 OrElse i = 4))
                   ' Closing the project also closes Form11, and its save question is answered No.
                   UI.Answer("No")
                   MainForm.CloseProject()
               End Sub)
    End Sub

End Class
