' Startup keeps the main form hidden while the about box shows for about five seconds, then
' records the working folder, fills the recent-project menu, resets the project selection and
' switches the thread culture to en-GB. LoadRecentProjects turns RecentProjects.txt in that folder
' into up to six menu entries. ResultsInListView parses the whitespace- or comma-separated file
' named by ListViewFileName into a typed DataTable. It stores the table in myTable and hands it to
' Form5, with the non-text columns offered in its combo box.
Imports System.IO
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind directly to these menu items, buttons and
    ''' the tray icon.
    ''' </summary>
    Friend WithEvents OpenFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SimulatedAlleleFrequencyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimulatedRelatednessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimulatedMissingErrorRatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ7Δ8EstimatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestGroupDifferenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutCoancestryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExclusionProbabilityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RelatednessPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TriadicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LiLynchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LynchRitlandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RitlandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuellerGoodnightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DyadicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TruthSimulatedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ19EstimatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ19CI95ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Under Mono the main form is on screen already while Load runs: it is hidden until the
        ' about screen has closed.
        Me.Hide()
        AboutBox1.Show()
        AboutBox1.Activate()
        ' The loop pumps messages while it waits so the about box paints and responds; the wait is
        ' measured with the wall clock, so a clock change during it lengthens or shortens it.
        Application.DoEvents()
        Dim t1 As Date = Now
        While Now.Subtract(t1).TotalSeconds < 5
            Application.DoEvents()
        End While
        AboutBox1.Close()
        Me.Show()

        ' Must run before LoadRecentProjects, which builds the recent-projects path from
        ' CurrentDir.
        CurrentDir = Directory.GetCurrentDirectory

        LoadRecentProjects()

        ' The flag is cleared before ProjectSelectedChanged runs so that whatever it updates sees
        ' the no-project state.
        ProjectSelected = False
        ProjectSelectedChanged()

        ' Later parsing and formatting on this thread follows en-GB, for example "." as the
        ' decimal separator.
        If CultureInfo.CurrentCulture.Name <> "en-GB" Then System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB", False)
        ' Form1_MdiChildActivate then runs each time the application's message queue goes idle,
        ' not only on child activation.
        AddHandler Application.Idle, AddressOf Form1_MdiChildActivate

    End Sub

    ''' <summary>The table that Form5 shows, filters and plots.</summary>
    Public myTable As DataTable
    ''' <summary>True while the estimation engine runs.</summary>
    Public MyProcessRunning As Boolean

    ''' <summary>
    ''' Reads RecentProjects.txt in the program's folder, newest first, into RecentProjects and
    ''' shows them as the items Project 1 to 6, hiding the unused ones.
    ''' </summary>
    Public Sub LoadRecentProjects()
        ' The count is reset so a reload replaces the list instead of appending to it.
        NumberRecentProjects = 0
        Dim FileName As String = CurrentDir & "\RecentProjects.txt"
        If File.Exists(FileName) Then
            For Each line As String In File.ReadAllLines(FileName)
                ' Blank lines are skipped, and lines beyond the array's capacity are dropped
                ' rather than overflowing it; a missing file leaves the count at zero.
                If Trim(line) <> "" AndAlso NumberRecentProjects < RecentProjects.Length Then
                    RecentProjects(NumberRecentProjects) = Trim(line)
                    NumberRecentProjects += 1
                End If
            Next
        End If
        Dim Items() As ToolStripMenuItem = {Project1ToolStripMenuItem, Project2ToolStripMenuItem, Project3ToolStripMenuItem, Project4ToolStripMenuItem, Project5ToolStripMenuItem, Project6ToolStripMenuItem}
        ' With three stored projects, items 1 to 3 show them and items 4 to 6 are hidden, keeping
        ' their old text; projects past the sixth are stored but never shown.
        For i As Integer = 0 To Items.Length - 1
            Items(i).Visible = i < NumberRecentProjects
            If i < NumberRecentProjects Then Items(i).Text = RecentProjects(i)
        Next
    End Sub

    ''' <summary>
    ''' Loads ListViewFileName (comma or space separated) into myTable with the given column names
    ''' and types, and shows it in Form5 under the title.
    ''' </summary>
    Public Sub ResultsInListView(ByVal Title As String, ByVal ColumnHeader() As String, ByVal ColumnType() As String)
        Dim Table As New DataTable
        For i As Integer = 0 To ColumnHeader.Length - 1
            ' Each type name is prefixed with "System.", so "Double" becomes System.Double;
            ' ColumnType needs at least as many entries as ColumnHeader.
            Table.Columns.Add(ColumnHeader(i), System.Type.GetType("System." & ColumnType(i)))
        Next
        Try
            For Each line As String In File.ReadAllLines(ListViewFileName)
                ' Commas, spaces and tabs all separate fields, and runs of them collapse, so "1,
                ' 2" gives two fields and an empty field cannot be written.
                Dim Fields() As String = line.Split(New Char() {","c, " "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                If Fields.Length = 0 Then Continue For
                Dim Row As DataRow = Table.NewRow
                ' Fields past the last column are ignored; a short line leaves its trailing
                ' columns as DBNull.
                For i As Integer = 0 To Math.Min(Fields.Length, ColumnHeader.Length) - 1
                    ' Invariant culture makes "0.5" parse the same whatever the thread culture is.
                    Row(i) = Convert.ChangeType(Fields(i), Table.Columns(i).DataType, CultureInfo.InvariantCulture)
                Next
                Table.Rows.Add(Row)
            Next
        Catch ex As Exception
            ' A failed read or conversion leaves myTable and Form5 untouched, because the table is
            ' only published after every line has loaded.
            MyErrorMsgBox(ex.Message)
            Exit Sub
        End Try
        myTable = Table
        Form5.DataGridView1.DataSource = myTable
        Form5.ComboBox1.Items.Clear()
        For Each Column As DataColumn In myTable.Columns
            ' Only non-text columns are listed, and the last of them is preselected.
            If Column.DataType IsNot GetType(String) Then Form5.ComboBox1.Items.Add(Column.ColumnName)
        Next
        If Form5.ComboBox1.Items.Count > 0 Then Form5.ComboBox1.SelectedIndex = Form5.ComboBox1.Items.Count - 1
        Form5.Text = Title
        ' Setting MdiParent before Show makes Form5 open inside this form; it is maximised once
        ' shown.
        Form5.MdiParent = Me
        Form5.Show()
        Form5.WindowState = FormWindowState.Maximized
        Form5.Activate()
    End Sub

End Class
