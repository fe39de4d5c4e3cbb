Imports System.IO
Imports System.Globalization
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Projects"

    Private Sub OpenProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenProjectToolStripMenuItem.Click, OpenToolStripButton.Click
        ' A cancelled dialog leaves the current project as it is. OpenProject reports its own
        ' errors, so its result is not needed here.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then OpenProject(FolderBrowserDialog1.SelectedPath)
    End Sub

    ''' <summary>
    ''' Reads the project's Parameters.txt (and, when simulated, SimuRelatedness.txt) into the
    ''' COMMON block and selects the project. A folder without Parameters.txt is refused.
    ''' </summary>
    Public Function OpenProject(ByVal Folder As String) As Boolean
        ' Trailing separators are trimmed so that Path.GetFileName later gives the folder name
        ' rather than an empty string, and so the same folder is stored one way in the recent
        ' list. For example, "C:\Data\P1\" becomes "C:\Data\P1", whose name is "P1".
        Folder = Folder.TrimEnd("\"c, "/"c)
        ' The refusal comes before any shared field is touched, so the project already open stays
        ' selected.
        If Not File.Exists(Path.Combine(Folder, "Parameters.txt")) Then
            MyErrorMsgBox(Folder & " is not a project folder: it holds no Parameters.txt!")
            Return False
        End If
        ' Fields assigned before an exception keep their new values. Only ProjectPath, ProjectName
        ' and the selection stay as they were.
        Try
            ' Each line is a name followed by its values. Names match regardless of case, and a
            ' later line with the same name replaces an earlier one.
            Dim Par As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines(Path.Combine(Folder, "Parameters.txt"))
                ' Runs of spaces and tabs count as one separator. A blank line, or a name with no
                ' value, gives fewer than two tokens and is skipped.
                Dim v() As String = line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                If v.Length > 1 Then Par(v(0)) = v.Skip(1).ToArray
            Next
            ' A missing name reads as 0. Only the first value is used, and a value CInt cannot
            ' convert throws, which ends in the Catch.
            Dim Value As Func(Of String, Integer) = Function(Name) If(Par.ContainsKey(Name), CInt(Par(Name)(0)), 0)
            NumLoci = Value("NumLoci") : NumIndividuals = Value("NumIndividuals") : MaxNumAllele = Value("MaxNumAllele")
            ' These flags are True only for exactly 1, so a value of 2 counts as False.
            SimulateGenotype = Value("SimulateGenotype") = 1 : ConstrainF = Value("ConstrainF") : BootsSamples = Value("BootsSamples")
            AllDyads = Value("AllDyads") = 1 : NumberofDyads = Value("NumberofDyads")
            ' Slots take the RMethod values in order. Slots beyond the values given become 0, and
            ' extra values are ignored. For example, "RMethod 1 0 1" fills the first three slots
            ' with 1, 0, 1 and leaves the rest 0.
            For i As Integer = 0 To RMethod.Length - 1
                RMethod(i) = If(Par.ContainsKey("RMethod") AndAlso i < Par("RMethod").Length, CInt(Par("RMethod")(i)), 0)
            Next
            ' Only the first token after the name is kept, so a file name that contains spaces
            ' keeps just its first word.
            ErrorRateFileName = If(Par.ContainsKey("ErrorRateFile"), Par("ErrorRateFile")(0), "")
            If SimulateGenotype Then
                ' Blank lines are dropped before the arrays are sized, so row i of the arrays is
                ' the i-th non-blank line of the file.
                Dim Lines() As String = File.ReadAllLines(Path.Combine(Folder, "SimuRelatedness.txt")).Where(Function(l) Trim(l) <> "").ToArray
                ReDim TrueRelatednessValues(Lines.Length - 1, 8), TrueRelatednessFamilySize(Lines.Length - 1)
                For i As Integer = 0 To Lines.Length - 1
                    ' Each line needs at least ten fields: nine values, then the family size. A
                    ' shorter line indexes past the array and ends in the Catch.
                    Dim v() As String = Lines(i).Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                    For k As Integer = 0 To 8
                        ' The invariant culture makes "0.25" parse the same on systems that use a
                        ' comma as the decimal mark.
                        TrueRelatednessValues(i, k) = Single.Parse(v(k), CultureInfo.InvariantCulture)
                    Next
                    TrueRelatednessFamilySize(i) = CInt(v(9))
                Next
            End If
        Catch ex As Exception
            MyErrorMsgBox("Error reading the project's parameters!" & vbCrLf & ex.Message)
            Return False
        End Try
        ' Reached only after every read succeeded. The path, name and flag are set before
        ' ProjectSelectedChanged runs last, so it sees the new project.
        ProjectPath = Folder
        ProjectName = Path.GetFileName(Folder)
        ProjectSelected = True
        AddRecentProject(Folder)
        ProjectSelectedChanged()
        Return True
    End Function

    ''' <summary>Puts the folder first in RecentProjects.txt: newest first, at most six, no repeats.</summary>
    Public Sub AddRecentProject(ByVal Folder As String)
        ' The opened folder goes first, and the old entries follow in their order without it. For
        ' example, recent A, B, C with B opened becomes B, A, C. The match is an exact string
        ' compare, so the same folder written with different letter case is kept twice.
        Dim List As New List(Of String) From {Folder}
        For i As Integer = 0 To NumberRecentProjects - 1
            If RecentProjects(i) <> Folder AndAlso List.Count < RecentProjects.Length Then List.Add(RecentProjects(i))
        Next
        Try
            ' The list is reloaded by LoadRecentProjects even when this write fails.
            File.WriteAllLines(CurrentDir & "\RecentProjects.txt", List)
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
        End Try
        LoadRecentProjects()
    End Sub

    Private Sub ProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Project1ToolStripMenuItem.Click, Project2ToolStripMenuItem.Click, Project3ToolStripMenuItem.Click, Project4ToolStripMenuItem.Click, Project5ToolStripMenuItem.Click, Project6ToolStripMenuItem.Click
        ' The item's text is used as the folder path, so each recent-project item must show the
        ' full path.
        Dim Folder As String = CType(sender, ToolStripMenuItem).Text
        ' A missing folder is only reported. Nothing here removes it from the recent list.
        If Directory.Exists(Folder) Then
            OpenProject(Folder)
        Else
            MyErrorMsgBox("The project folder " & Folder & " no longer exists!")
        End If
    End Sub

    Private Sub NewProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewProjectToolStripMenuItem.Click, NewToolStripButton.Click
        ' ShowDialog blocks until Form4 closes. Disposing its default instance makes the next use
        ' of Form4 build a new one.
        Form4.ShowDialog()
        ' Each New Project starts from the form as it first opens.
        Form4.Dispose()
    End Sub

    ''' <summary>Stops the project's run, closes its windows and leaves no project selected.</summary>
    Public Sub CloseProject()
        ' StopRunning clears EngineProcess, so the finish posted later by the reader thread is
        ' ignored rather than reported for a closed project.
        If MyProcessRunning Then StopRunning()
        ' MdiChildren is an array read once, so closing children inside the loop does not disturb
        ' it. ProjectPath and the parameter fields keep their values; only the selection flag is
        ' cleared.
        For Each Child As Form In Me.MdiChildren
            Child.Close()
        Next
        ProjectSelected = False
        ProjectSelectedChanged()
    End Sub

    Private Sub CloseProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseProjectToolStripMenuItem.Click
        CloseProject()
    End Sub

#End Region

#Region "Run"

    ''' <summary>
    ''' The run in progress, or Nothing. RunFinished compares its process with this field to tell
    ''' whether that run is still the current one.
    ''' </summary>
    Private EngineProcess As Process

    ''' <summary>
    ''' Starts the engine from the program's folder in the project folder and reads its output as
    ''' it comes: "Progress done total" lines move Form7's bar, other lines are its messages.
    ''' </summary>
    Public Sub StartRunning()
        ' The engine runs from the program's folder, but its working directory is the project, so
        ' relative file names resolve there. Redirecting output requires UseShellExecute to be
        ' False.
        Dim Info As New ProcessStartInfo(Path.Combine(CurrentDir, FortExeFile)) With {.WorkingDirectory = ProjectPath, .UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True}
        Dim Proc As Process
        Try
            ' On a start failure nothing is changed: no flag is set and Form7 is not reset.
            Proc = Process.Start(Info)
        Catch ex As Exception
            MyErrorMsgBox("Cannot start " & FortExeFile & "!" & vbCrLf & ex.Message)
            Exit Sub
        End Try
        EngineProcess = Proc
        ' The bar starts out of 100 until the first progress line gives the real total. Slot 3
        ' holds the end time, so it is cleared here and filled when the run ends.
        Form7ProgressBar1Max = 100 : Form7ProgressBar1Value = 0 : Form7Label1Text = "Running"
        Form7TextBoxText(0) = Info.FileName : Form7TextBoxText(1) = ProjectPath
        Form7TextBoxText(2) = Now.ToString : Form7TextBoxText(3) = ""
        ' The running flag is set before ProjectSelectedChanged so the refresh sees a run in
        ' progress.
        MyProcessRunning = True
        ProjectSelectedChanged()
        ' Captured here on the UI thread so the reader thread can hand the finish back to it.
        Dim UIThread As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Dim Reader As New Threading.Thread(
            Sub()
                ' ReadLine returns Nothing once the engine closes its output, which ends the loop.
                Dim Line As String = Proc.StandardOutput.ReadLine
                Dim LastMessage As String = ""
                Do While Line IsNot Nothing
                    Dim v() As String = Line.Split(" "c)
                    ' Only a line of exactly three space-separated tokens starting with "Progress"
                    ' counts. "Progress 30 120" sets the bar to 30 out of 120. "Progress 30" has
                    ' two tokens and is shown as a message.
                    If v.Length = 3 AndAlso v(0) = "Progress" Then
                        Form7ProgressBar1Max = CInt(v(2)) : Form7ProgressBar1Value = CInt(v(1))
                    Else
                        ' LastMessage keeps the latest non-progress line, so a failed run can
                        ' report it.
                        Form7Label1Text = Line : LastMessage = Line
                    End If
                    Line = Proc.StandardOutput.ReadLine
                Loop
                ' Waiting after the output ends lets ExitCode be read safely in RunFinished.
                Proc.WaitForExit()
                ' Post returns at once. RunFinished runs later on the UI thread, where it can
                ' touch the forms.
                UIThread.Post(Sub(state) RunFinished(Proc, LastMessage), Nothing)
            End Sub)
        ' A background thread does not keep the program alive if the main form closes during a
        ' run.
        Reader.IsBackground = True
        Reader.Start()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the engine exits. The identity check also ignores a finish from
    ''' an older run once a newer one has started. An exit code of 0 counts as success; any other
    ''' code shows the last message line.
    ''' </summary>
    Private Sub RunFinished(ByVal Proc As Process, ByVal LastMessage As String)
        ' A run ended by Stop Running has been reported already.
        If Proc IsNot EngineProcess Then Exit Sub
        ' The state is cleared and refreshed before the message box opens, so the interface
        ' already shows the run as ended while the box is up.
        EngineProcess = Nothing
        MyProcessRunning = False
        Form7TextBoxText(3) = Now.ToString
        ProjectSelectedChanged()
        If Proc.ExitCode = 0 Then
            MsgBox("The run has finished.", MsgBoxStyle.Information, "Information")
        Else
            MyErrorMsgBox("The run failed!" & vbCrLf & LastMessage)
        End If
    End Sub

    Private Sub StartRunningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRunningToolStripMenuItem.Click
        StartRunning()
    End Sub

    Public Sub StopRunning()
        ' The field is cleared before the kill, so the finish the reader thread posts afterwards
        ' no longer matches and is not reported.
        Dim Proc As Process = EngineProcess
        EngineProcess = Nothing
        ' The process can exit between the HasExited check and Kill; that error is ignored. With
        ' no run at all, the status is still set to Stopped.
        Try
            If Proc IsNot Nothing AndAlso Not Proc.HasExited Then Proc.Kill()
        Catch ex As Exception
        End Try
        MyProcessRunning = False
        Form7Label1Text = "Stopped"
        Form7TextBoxText(3) = Now.ToString
        ProjectSelectedChanged()
    End Sub

    Private Sub StopRunningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRunningToolStripMenuItem.Click
        StopRunning()
    End Sub

    Private Sub ShowRunningStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowRunningStatusToolStripMenuItem.Click
        ' Form7 is attached to this MDI window on each call, so reopening it after it was closed
        ' works the same way.
        Form7.MdiParent = Me
        Form7.Show()
        Form7.Activate()
    End Sub

#End Region

#Region "View Data"

    ''' <summary>Shows a file of the project in Form3 through LoadListViewFile.</summary>
    Public Sub ShowDataFile(ByVal FileName As String, ByVal Title As String)
        Dim Cols, Rows As Integer
        ' LoadListViewFile takes the file from this shared field, so it must be set before both
        ' passes.
        ListViewFileName = ProjectPath & "\" & FileName
        Form3.ListView1.Items.Clear()
        Form3.ListView1.Columns.Clear()
        ' The first pass counts columns and rows; the second pass, after the columns exist, fills
        ' the items.
        LoadListViewFile(Form3.ListView1, Cols, Rows, True)
        ' An empty file leaves Form3 cleared but not shown.
        If Rows = 0 Then Exit Sub
        ' Headers are just the numbers 1 to n, capped at MaxNumCol + 1.
        For i As Integer = 1 To Math.Min(Cols, MaxNumCol + 1)
            Form3.ListView1.Columns.Add(i.ToString, ListViewColumnWidth)
        Next
        LoadListViewFile(Form3.ListView1, Cols, Rows, False)
        ' The column pass reads only the first line of Form3's file; longer lines get columns too.
        Dim Widest As Integer = Form3.ListView1.Items.Cast(Of ListViewItem).Select(Function(Item) Item.SubItems.Count).DefaultIfEmpty(0).Max
        For i As Integer = Form3.ListView1.Columns.Count + 1 To Widest
            Form3.ListView1.Columns.Add(i.ToString, ListViewColumnWidth)
        Next
        ' Tag keeps the full path that Save writes back to.
        Form3.Tag = ListViewFileName
        Form3.Text = Title & " (" & FileName & ")"
        Form3.MdiParent = Me
        Form3.Show()
        Form3.Activate()
    End Sub

    Private Sub GenotypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenotypeToolStripMenuItem.Click
        ShowDataFile("GenotypeData.txt", "Genotype")
    End Sub

    Private Sub AlleleFrequencyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleleFrequencyToolStripMenuItem.Click
        ShowDataFile("FrequencyData.txt", "Allele Frequency")
    End Sub

    Private Sub GenotypingErrorRateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenotypingErrorRateToolStripMenuItem.Click
        ShowDataFile("ErrorRates.txt", "Genotyping Error Rate")
    End Sub

    Private Sub SimulatedAlleleFrequencyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatedAlleleFrequencyToolStripMenuItem.Click
        ShowDataFile("SimuFrequencyData.txt", "Simulated Allele Frequency")
    End Sub

    Private Sub SimulatedRelatednessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatedRelatednessToolStripMenuItem.Click
        ShowDataFile("SimuRelatedness.txt", "Simulated Relatedness")
    End Sub

    Private Sub SimulatedMissingErrorRatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimulatedMissingErrorRatesToolStripMenuItem.Click
        ShowDataFile("SimuErrorRates.txt", "Simulated Missing/Error rates")
    End Sub

    Private Sub AnalysisParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalysisParametersToolStripMenuItem.Click
        ' ShowFile reads the file name from this shared field, so it is set first.
        Form10TextBoxFileName = ProjectPath & "\Parameters.txt"
        Form10.ShowFile()
    End Sub

#End Region

#Region "View Results"

    ''' <summary>
    ''' Shows a result file in Form5: the leading columns (a dyad's number, IDs and PopID12, or an
    ''' individual's ID), then one Double column per name.
    ''' </summary>
    Private Sub ShowResults(ByVal FileName As String, ByVal Title As String, ByVal Index As Integer, ByVal Names As IEnumerable(Of String))
        Dim Header As New List(Of String), Types As New List(Of String)
        ' Index 27 marks per-individual results; every other index is laid out per dyad.
        If Index = 27 Then
            Header.Add("Individual") : Types.Add("String")
        Else
            ' Each header gets a type at the same position, so the two lists must stay the same
            ' length and order.
            Header.AddRange({"Dyad", "Individual1", "Individual2", "PopID12"}) : Types.AddRange({"Int32", "String", "String", "String"})
        End If
        For Each Name As String In Names
            Header.Add(Name) : Types.Add("Double")
        Next
        ListViewFileName = ProjectPath & "\" & FileName
        ' ResultsInListView reads the file name and index from these shared fields.
        Form5ListviewIndex = Index
        ResultsInListView(Title, Header.ToArray, Types.ToArray)
    End Sub

    ''' <summary>
    ''' Headers are applied in order, so these lists must follow the column order of the result
    ''' files after the leading columns.
    ''' </summary>
    Private Shared ReadOnly RelatednessNames() As String = {"TrioML", "Wang", "LynchLi", "LynchRd", "Ritland", "QuellerGt", "DyadML"}
    Private Shared ReadOnly DeltaNames() As String = {"TrioML", "Wang", "LynchRd", "DyadML"}

    Private Function Truth(ByVal ParamArray Names() As String) As String()
        ' Truth columns appear only for simulated projects; otherwise nothing is added.
        Return If(SimulateGenotype, Names, New String() {})
    End Function

    Private Function CI95(ByVal Names As IEnumerable(Of String)) As IEnumerable(Of String)
        ' Each name becomes a low and a high column, in order: "Wang" gives "Wang_L" and "Wang_H".
        Return Names.SelectMany(Function(n) {n & "_L", n & "_H"})
    End Function

    Private Function InbreedingNames() As String()
        ' With ConstrainF at 0 there are four estimators; any other value keeps only two.
        Return If(ConstrainF = 0, New String() {"Ritland", "LynchRd", "TrioML", "DyadML"}, New String() {"Ritland", "LynchRd"})
    End Function

    Private Sub RelatednessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelatednessToolStripMenuItem.Click
        ' In a simulated project this gives 7 estimators plus TrueValue and RealizedValue, so 9
        ' Double columns after the 4 dyad columns.
        ShowResults("RelatednessEstimates.txt", "Relatedness Point Estimates", 21, RelatednessNames.Concat(Truth("TrueValue", "RealizedValue")))
    End Sub

    Private Sub RelatednessCI95ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelatednessCI95ToolStripMenuItem.Click
        ' The CI file gets only TrueValue, with no RealizedValue column.
        ShowResults("RelatednessCI95.Txt", "Relatedness CI95", 21, CI95(RelatednessNames).Concat(Truth("TrueValue")))
    End Sub

    Private Sub Δ7ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ7ToolStripMenuItem.Click
        ShowResults("Delta7Estimates.txt", "Delta7 Point Estimates", 23, DeltaNames.Concat(Truth("TrueValue")))
    End Sub

    Private Sub Δ7CI95ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ7CI95ToolStripMenuItem.Click
        ShowResults("Delta7CI95.txt", "Delta7 CI95", 23, CI95(DeltaNames).Concat(Truth("TrueValue")))
    End Sub

    Private Sub Δ8EstimatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ8EstimatesToolStripMenuItem.Click
        ShowResults("Delta8Estimates.txt", "Delta8 Point Estimates", 25, DeltaNames.Concat(Truth("TrueValue")))
    End Sub

    Private Sub Δ8CI95ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ8CI95ToolStripMenuItem.Click
        ShowResults("Delta8CI95.txt", "Delta8 CI95", 25, CI95(DeltaNames).Concat(Truth("TrueValue")))
    End Sub

    Private Sub FEstimatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FEstimatesToolStripMenuItem.Click
        ShowResults("InbreedingEstimates.txt", "Inbreeding Point Estimates", 27, InbreedingNames.Concat(Truth("TrueValue")))
    End Sub

    Private Sub FCI95ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCI95ToolStripMenuItem.Click
        ShowResults("InbreedingCI95.txt", "Inbreeding CI95", 27, CI95(InbreedingNames).Concat(Truth("TrueValue")))
    End Sub

    Private Sub Δ7Δ8EstimatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ7Δ8EstimatesToolStripMenuItem.Click
        Dim Names As IEnumerable(Of String) = DeltaNames.Concat(Truth("TrueValue"))
        ' D7 and D8 columns alternate per estimator: D7TrioML, D8TrioML, D7Wang, D8Wang and so on,
        ' ending with D7TrueValue and D8TrueValue when simulated.
        ShowResults("Delta7Delta8Estimates.txt", "Delta7 & Delta8 Point Estimates", 29, Names.SelectMany(Function(n) {"D7" & n, "D8" & n}))
    End Sub

    Private Function Delta19Names() As IEnumerable(Of String)
        ' This gives 18 names: D1TrioML to D9TrioML, then D1DyadML to D9DyadML. No truth columns
        ' are added.
        Return {"TrioML", "DyadML"}.SelectMany(Function(n) Enumerable.Range(1, 9).Select(Function(k) "D" & k & n))
    End Function

    Private Sub Δ19EstimatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ19EstimatesToolStripMenuItem.Click
        ShowResults("Delta19Estimates.Txt", "Delta1-Delta9 Point Estimates", 20, Delta19Names)
    End Sub

    Private Sub Δ19CI95ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Δ19CI95ToolStripMenuItem.Click
        ShowResults("Delta19CI95.Txt", "Delta1-Delta9 CI95", 20, CI95(Delta19Names))
    End Sub

    Private Sub RelatednessPlotToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriadicToolStripMenuItem.Click, WangToolStripMenuItem.Click, LiLynchToolStripMenuItem.Click, LynchRitlandToolStripMenuItem.Click, RitlandToolStripMenuItem.Click, QuellerGoodnightToolStripMenuItem.Click, DyadicToolStripMenuItem.Click, TruthSimulatedToolStripMenuItem.Click
        ' The estimator number is the item's position in the dropdown plus one, so reordering the
        ' items or inserting one changes which chart each item draws.
        Dim Estimator As Integer = RelatednessPlotToolStripMenuItem.DropDownItems.IndexOf(CType(sender, ToolStripItem)) + 1
        RelatednessGraph.MdiParent = Me
        RelatednessGraph.Show()
        RelatednessGraph.Activate()
        RelatednessGraph.createChart(Estimator)
    End Sub

    Private Sub TestGroupDifferenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestGroupDifferenceToolStripMenuItem.Click
        Form11.MdiParent = Me
        Form11.Show()
        Form11.Activate()
    End Sub

#End Region

#Region "File and Edit"

    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Any file the user picks opens as plain text in Form10.
        Form10TextBoxFileName = OpenFileDialog1.FileName
        Form10.ShowFile()
    End Sub

    ''' <summary>Writes the active Form10's text or Form3's list to the file.</summary>
    Public Sub SaveActiveChild(ByVal FileName As String)
        Dim ErrorMSG As String = ""
        Try
            ' Only Form10 and Form3 can be saved; for any other child nothing is written. After a
            ' write, the title and stored name point at the new file, so the next Save goes there.
            If TypeOf ActiveMdiChild Is Form10 Then
                File.WriteAllText(FileName, Form10.TextBox1.Text)
                Form10TextBoxFileName = FileName
                Form10.Text = FileName
            ElseIf TypeOf ActiveMdiChild Is Form3 Then
                SavingInput(FileName, Form3.ListView1, ErrorMSG)
                Form3.Tag = FileName
                Form3.Text = FileName
            End If
        Catch ex As Exception
            MyErrorMsgBox("Error saving " & FileName & "!" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click, SaveToolStripButton.Click
        If TypeOf ActiveMdiChild Is Form10 Then
            ' Save writes back to the file the child came from: Form10's stored name, or Form3's
            ' Tag.
            SaveActiveChild(Form10TextBoxFileName)
        ElseIf TypeOf ActiveMdiChild Is Form3 Then
            SaveActiveChild(CStr(Form3.Tag))
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' The dialog is skipped when the active child cannot be saved.
        If Not (TypeOf ActiveMdiChild Is Form10 OrElse TypeOf ActiveMdiChild Is Form3) Then Exit Sub
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then SaveActiveChild(SaveFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' The print state carries over between PrintPage events: the lines, the next line to place,
    ''' and the pages laid out so far. BeginPrint resets it for each job.
    ''' </summary>
    Private PrintLines() As String
    Private PrintLine As Integer
    Private PrintPageNumber As Integer

    ''' <summary>The active child's text: Form10's text, or Form3's or Form2's list as aligned text.</summary>
    Public Function ActiveChildText() As String
        ' Any other child gives an empty string, which prints as one blank page.
        Dim Text As String = ""
        If TypeOf ActiveMdiChild Is Form10 Then
            Text = Form10.TextBox1.Text
        ElseIf TypeOf ActiveMdiChild Is Form3 Then
            FromListViewToTextFile(Form3.ListView1, Text)
        ElseIf TypeOf ActiveMdiChild Is Form2 Then
            FromListViewToTextFile(Form2.ListView1, Text)
        End If
        Return Text
    End Function

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Windows line endings become plain line feeds before the split, so both kinds work. A
        ' trailing newline adds one empty last line.
        PrintLines = ActiveChildText().Replace(vbCrLf, vbLf).Split(CChar(vbLf))
        PrintLine = 0
        PrintPageNumber = 0
    End Sub

    ''' <summary>Lays the lines out page after page in a fixed-width font; a print of some pages draws only those.</summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Mono's printer graphics draws the page's hundredths of an inch as points.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not PrintDocument1.PrintController.IsPreview Then e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        Dim Range As Printing.PrinterSettings = PrintDocument1.PrinterSettings
        ' A page range applies only to real printing; a preview always lays out every page.
        Dim SomePages As Boolean = Range.PrintRange = Printing.PrintRange.SomePages AndAlso Not PrintDocument1.PrintController.IsPreview
        Using PrintFont As New Font(FontFamily.GenericMonospace, 9)
            Dim LineHeight As Single = PrintFont.GetHeight(e.Graphics)
            ' The pages before the range are laid out undrawn, on the same sheet.
            Do
                ' Each PrintPage event normally lays out one page. For example, with FromPage 3
                ' the first event runs this loop three times and draws only page 3's lines.
                PrintPageNumber += 1
                Dim y As Single = e.MarginBounds.Top
                ' A line is placed only if it fits whole above the bottom margin. For example, a
                ' 900-unit margin height with 15-unit lines holds 60 lines. Long lines are not
                ' wrapped.
                Do While PrintLine < PrintLines.Length AndAlso y + LineHeight <= e.MarginBounds.Bottom
                    If Not SomePages OrElse PrintPageNumber >= Range.FromPage Then e.Graphics.DrawString(PrintLines(PrintLine), PrintFont, Brushes.Black, e.MarginBounds.Left, y)
                    y += LineHeight
                    PrintLine += 1
                Loop
            Loop While SomePages AndAlso PrintPageNumber < Range.FromPage AndAlso PrintLine < PrintLines.Length
        End Using
        ' Printing stops when the lines run out or the range's last page is done. With pages 3 to
        ' 4 chosen, this is False after page 4.
        e.HasMorePages = PrintLine < PrintLines.Length AndAlso Not (SomePages AndAlso PrintPageNumber >= Range.ToPage)
    End Sub

    Private Sub PageSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem.Click
        PageSetupDialog1.Document = PrintDocument1
        ' Exceptions from the dialog are shown instead of being thrown.
        Try
            PageSetupDialog1.ShowDialog()
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        ' Mono's preview prints through a status-dialog controller that it finds on the document (as
        ' Print leaves it), and leaves its own there: it gets a preview one, and the printing one is put back.
        Dim Controller As Printing.PrintController = PrintDocument1.PrintController
        PrintDocument1.PrintController = New Printing.PreviewPrintController
        PrintPreviewDialog1.Document = PrintDocument1
        Try
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
        End Try
        ' This runs after the Try, so the printing controller is put back even when the preview
        ' fails.
        PrintDocument1.PrintController = Controller
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click, PrintToolStripButton.Click
        PrintDialog1.Document = PrintDocument1
        ' Tying the dialog to PrintDocument1 makes the chosen printer and page range apply to it.
        ' Printing happens only on OK.
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                PrintDocument1.Print()
            Catch ex As Exception
                MyErrorMsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        ' Undo, Cut and Paste act only on Form10's text box.
        If TypeOf ActiveMdiChild Is Form10 Then Form10.TextBox1.Undo()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click, CutToolStripButton.Click
        If TypeOf ActiveMdiChild Is Form10 Then Form10.TextBox1.Cut()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click, CopyToolStripButton.Click
        ' Copy also takes Form3's and Form2's lists.
        If TypeOf ActiveMdiChild Is Form10 Then
            Form10.TextBox1.Copy()
        ElseIf TypeOf ActiveMdiChild Is Form3 Then
            CopyListViewToClipboard(Form3.ListView1)
        ElseIf TypeOf ActiveMdiChild Is Form2 Then
            CopyListViewToClipboard(Form2.ListView1)
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click, PasteToolStripButton.Click
        If TypeOf ActiveMdiChild Is Form10 Then Form10.TextBox1.Paste()
    End Sub

    ''' <summary>
    ''' The Save, Print, Cut, Copy and Paste buttons light while a Form10 or Form3 is active. Mono
    ''' raises MdiChildActivate only when the program activates a child, so Form1_Load also hands
    ''' this to Application.Idle.
    ''' </summary>
    Private Sub Form1_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        ' Form2 does not light the buttons, though the Copy menu item and printing still handle
        ' it. Only the toolbar buttons change here; the menu items stay as they are.
        Dim Editable As Boolean = TypeOf ActiveMdiChild Is Form10 OrElse TypeOf ActiveMdiChild Is Form3
        SaveToolStripButton.Enabled = Editable
        PrintToolStripButton.Enabled = Editable
        CutToolStripButton.Enabled = Editable
        CopyToolStripButton.Enabled = Editable
        PasteToolStripButton.Enabled = Editable
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes the main window, which ends the program.
        Me.Close()
    End Sub

#End Region

#Region "Help"

    Private Sub AboutCoancestryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutCoancestryToolStripMenuItem.Click
        ' ShowDialog keeps the About box modal until OK closes it.
        AboutBox1.ShowDialog()
    End Sub

    Private Sub GuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuideToolStripMenuItem.Click, HelpToolStripButton.Click
        ' The guide opens as an MDI child of this window.
        Form12.MdiParent = Me
        Form12.Show()
        Form12.Activate()
    End Sub

#End Region

End Class
