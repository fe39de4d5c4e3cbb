Module MyModule
''' <summary>
''' Captured once, when the module is first used.
''' </summary>
Public CurrentDir As String = System.IO.Directory.GetCurrentDirectory
Public WorkingDir As String 'Working Directory
Public ProjectPath As String
Public ProjectName As String = ""
Public ListViewFileName As String = ""

''' <summary>
''' Holds six entries, indices 0 to 5.
''' </summary>
Public RecentProjects(5) As String
Public NumberRecentProjects As Short

'the next group of variable declarations are for when use Form5 to view genotype data
Public Form5ListviewIndex As Integer
Public ListViewColumnWidth As Integer = 60  ' to ease the waiting time for showing data in listview, we may need to set each column's width smaller if there are many data. 
Public MaxNumCol As Integer = 100 ' max number of loci can be shown on GUI in one list view
Public ColLimit As Integer = 100  ' actual number of loci can be shown on GUI list view

'the next group of variable declarations are for when use Form7 -  letting user choose Fortran executable file and run it
Public Form7ProgressBar1Max As Integer
Public Form7ProgressBar1Value As Integer
Public Form7Label1Text As String
''' <summary>
''' Holds four entries, indices 0 to 3.
''' </summary>
Public Form7TextBoxText(3) As String
'the next group of variable declarations are for when use Form10 - display output text file
Public Form10TextBoxFileName As String

'the next group of variable declarations are for when use Form 18 - display relatedness estimates file in the original list view
Public NumberofDyads As Integer
Public Indicator As Integer
Public AllDyads As Boolean

Public ErrorRateFileName As String

'the next couple of lines are related to/information for Fortran program:
Public ProjectSelected As Boolean = False
Public culture As New System.Globalization.CultureInfo("en-US") 'This is to guarantee consistent control of the numbers (ex. '.' instead of ',')

'********************************************************************************************
'    DECLARE INPUT PARAMETERS in COMMON Block
Public NumLoci As Integer, NumIndividuals As Integer
Public MaxNumAllele As Integer  'maximum number the program can read in. Max for Allele() is 20
Public NumAllele() As Integer
Public AlleleFre(,) As Double
Public Allele(,) As String
Public ConstrainF As Integer
Public BootsSamples As Integer
Public NumTrios As Integer 'Integer for number of inbred/hybrid offspring
Public TrueRelatednessValues(,) As Single, TrueRelatednessFamilySize() As Integer
Public SimulateGenotype As Boolean  'Whether the true parameters such as allele frequencies and genotypes were simulated
'**END of COMMON Block
'********************************************************************************************

Public FortExeFile As String = "TrioR11.exe"
''' <summary>
''' Holds seven entries, indices 0 to 6.
''' </summary>
Public RMethod(6) As Integer

Public Sub ProjectSelectedChanged()
    If MyModule.ProjectSelected Then
        Form1.testToolStripMenuItem.Enabled = True
        Form1.RunToolStripMenuItem.Enabled = True
        Form1.ViewDataToolStripMenuItem.Enabled = True
        Form1.ViewResultsToolStripMenuItem.Enabled = True
        Form1.NewProjectToolStripMenuItem.Enabled = False
        Form1.OpenProjectToolStripMenuItem.Enabled = False
        Form1.RecentProjectsToolStripMenuItem.Enabled = False
        Form1.CloseProjectToolStripMenuItem.Enabled = True
        Form1.OpenToolStripButton.Enabled = False
        Form1.NewToolStripButton.Enabled = False
        ' Keeps the first 10 characters of the title as the base name before adding the project. A
        ' title shorter than 10 characters throws here.
        Form1.Text = Form1.Text.Substring(0, 10) & " (Project: " & MyModule.ProjectName & ")"
    Else
        Form1.testToolStripMenuItem.Enabled = False
        Form1.RunToolStripMenuItem.Enabled = False
        Form1.ViewDataToolStripMenuItem.Enabled = False
        Form1.ViewResultsToolStripMenuItem.Enabled = False
        Form1.OpenToolStripButton.Enabled = True
        Form1.NewToolStripButton.Enabled = True
        Form1.Text = Form1.Text.Substring(0, 10)
        Form1.NewProjectToolStripMenuItem.Enabled = True
        Form1.NewToolStripButton.Enabled = True
        Form1.OpenProjectToolStripMenuItem.Enabled = True
        Form1.RecentProjectsToolStripMenuItem.Enabled = True
        Form1.CloseProjectToolStripMenuItem.Enabled = False
        MyModule.ProjectName = ""
        MyModule.ProjectPath = ""

    End If

    If MyModule.ProjectSelected Then
        If Form1.MyProcessRunning Then
            Form1.StartRunningToolStripMenuItem.Enabled = False
            Form1.StopRunningToolStripMenuItem.Enabled = True
        Else
            Form1.StartRunningToolStripMenuItem.Enabled = True
            Form1.StopRunningToolStripMenuItem.Enabled = False
        End If
        Form1.ShowRunningStatusToolStripMenuItem.Enabled = True
    Else
        Form1.StartRunningToolStripMenuItem.Enabled = False
        Form1.StopRunningToolStripMenuItem.Enabled = False
        Form1.ShowRunningStatusToolStripMenuItem.Enabled = False
    End If

    '' if it is possible that there is a genotype file
    If MyModule.ProjectPath <> "" Then
        Form1.GenotypeToolStripMenuItem.Enabled = True
        Form1.AlleleFrequencyToolStripMenuItem.Enabled = True
        Form1.GenotypingErrorRateToolStripMenuItem.Enabled = True
        Form1.AnalysisParametersToolStripMenuItem.Enabled = True
        If MyModule.SimulateGenotype Then
            Form1.SimulatedAlleleFrequencyToolStripMenuItem.Enabled = True
            Form1.SimulatedRelatednessToolStripMenuItem.Enabled = True
            Form1.SimulatedMissingErrorRatesToolStripMenuItem.Enabled = True
        Else
            Form1.SimulatedAlleleFrequencyToolStripMenuItem.Enabled = False
            Form1.SimulatedRelatednessToolStripMenuItem.Enabled = False
            Form1.SimulatedMissingErrorRatesToolStripMenuItem.Enabled = False
        End If
    Else
        Form1.GenotypeToolStripMenuItem.Enabled = False
        Form1.AlleleFrequencyToolStripMenuItem.Enabled = False
        Form1.GenotypingErrorRateToolStripMenuItem.Enabled = False
        Form1.AnalysisParametersToolStripMenuItem.Enabled = False
        Form1.SimulatedAlleleFrequencyToolStripMenuItem.Enabled = False
        Form1.SimulatedRelatednessToolStripMenuItem.Enabled = False
        Form1.SimulatedMissingErrorRatesToolStripMenuItem.Enabled = False
    End If

    With Form1
        ' Every result item starts disabled and is re-enabled only when its file exists, so items
        ' from an earlier project do not stay on.
        .RelatednessToolStripMenuItem.Enabled = False
        .RelatednessCI95ToolStripMenuItem.Enabled = False
        .Δ7ToolStripMenuItem.Enabled = False
        .Δ7CI95ToolStripMenuItem.Enabled = False
        .Δ8EstimatesToolStripMenuItem.Enabled = False
        .Δ8CI95ToolStripMenuItem.Enabled = False
        .FEstimatesToolStripMenuItem.Enabled = False
        .FCI95ToolStripMenuItem.Enabled = False
        .Δ7Δ8EstimatesToolStripMenuItem.Enabled = False
        .Δ19EstimatesToolStripMenuItem.Enabled = False
        .Δ19CI95ToolStripMenuItem.Enabled = False
        .ExclusionProbabilityToolStripMenuItem.Enabled = False
        .TruthSimulatedToolStripMenuItem.Enabled = False

        If MyModule.ProjectPath <> "" Then
            If IO.File.Exists(MyModule.ProjectPath & "\RelatednessEstimates.txt") Then
                .RelatednessToolStripMenuItem.Enabled = True
                .Δ7ToolStripMenuItem.Enabled = True
                .Δ8EstimatesToolStripMenuItem.Enabled = True
                .FEstimatesToolStripMenuItem.Enabled = True
                .Δ7Δ8EstimatesToolStripMenuItem.Enabled = True
                .Δ19EstimatesToolStripMenuItem.Enabled = IO.File.Exists(MyModule.ProjectPath & "\Delta19Estimates.Txt")
                .Δ19CI95ToolStripMenuItem.Enabled = IO.File.Exists(MyModule.ProjectPath & "\Delta19CI95.Txt")
                .ExclusionProbabilityToolStripMenuItem.Enabled = True
                .TruthSimulatedToolStripMenuItem.Enabled = MyModule.SimulateGenotype
            End If

            If IO.File.Exists(MyModule.ProjectPath & "\RelatednessCI95.Txt") Then
                .RelatednessCI95ToolStripMenuItem.Enabled = True
                .Δ7CI95ToolStripMenuItem.Enabled = True
                .Δ8CI95ToolStripMenuItem.Enabled = True
                .FCI95ToolStripMenuItem.Enabled = True
            End If
        End If

        ' Must come after the file checks, since it reads the Enabled state they set.
        .RelatednessPlotToolStripMenuItem.Enabled = MyModule.AllDyads And .RelatednessToolStripMenuItem.Enabled
    End With
End Sub

''' <summary>
''' Reads MyModule.ListViewFileName, which must be set first. With JustRowCol only rows and columns
''' are counted and no items are added. On any error or an empty file intRows is 0, so callers can
''' treat that as a failed load.
''' </summary>
Public Sub LoadListViewFile(ByRef MyListView As System.Windows.Forms.ListView, ByRef intColumns As Integer, ByRef intRows As Integer, ByVal JustRowCol As Boolean)
    '' Purpose:      To load a text file to a list view
    '' Output:       Load a text file to a list view

    Dim inputTmp As String
    Dim ColBound(1) As Integer
    Dim ColInc As Integer

    Try
        Dim FS As New System.IO.FileStream(MyModule.ListViewFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim FSR As New System.IO.StreamReader(FS)

        intRows = 0
        intColumns = 0

        ' With Form3.ListView1 and JustRowCol, Indicator = 1 stops the loop after the first
        ' non-empty line, so intRows comes back as 1 and intColumns counts that line only.
        If Object.ReferenceEquals(MyListView, Form3.ListView1) AndAlso JustRowCol = True Then
            MyModule.Indicator = 1
        Else
            MyModule.Indicator = 0
        End If

        Try
            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            ColBound(0) = 0
            ColBound(1) = 999999999
            ColInc = 0   ' this will be the last column displayed

            Do While FSR.Peek > -1
                inputTmp = Trim(FSR.ReadLine)

                'get rid of tabs cos can throw program
                Do While InStr(inputTmp, vbTab) <> 0
                    inputTmp = Replace(inputTmp, vbTab, " ")
                Loop

                ''get rid of "," cos can throw program (but probably could just use fixed width font)
                Do While InStr(inputTmp, ",") <> 0
                    inputTmp = Replace(inputTmp, ",", " ")
                Loop

                ''get rid of "/" cos can throw program
                Do While InStr(inputTmp, "\") <> 0
                    inputTmp = Replace(inputTmp, "\", " ")
                Loop

                Do While InStr(inputTmp, "/") <> 0
                    inputTmp = Replace(inputTmp, "/", " ")
                Loop
                ''----------------

                Do While InStr(inputTmp, "  ") <> 0
                    inputTmp = Replace(inputTmp, "  ", " ")
                Loop

                inputTmp = Trim(inputTmp)

                If inputTmp.Length > 0 Then
                    ' For Form3.ListView1 the field count is recounted only until a line has 10 or
                    ' more fields. Later lines are split with that frozen count, so extra fields
                    ' are dropped and missing ones stay Nothing.
                    If Object.ReferenceEquals(MyListView, Form3.ListView1) = False OrElse ColInc < 10 Then
                        ColInc = CountCharacter(inputTmp, " "c) + 1
                    End If
                    intRows = intRows + 1
                    Dim irows As Integer = ColInc - 1
                    ' intColumns is the widest line's field count, even when fewer columns are
                    ' shown.
                    If intColumns < irows + 1 Then intColumns = irows + 1
                    ' ColBound(0) holds the largest last-column index seen until it reaches
                    ' MaxNumCol. A line with more than MaxNumCol + 1 fields caps every later row
                    ' through ColBound(1): with MaxNumCol = 100, a 150-field line gives index 149,
                    ' cap 100, and 101 columns shown. After that this block is skipped, so the
                    ' message appears once per load.
                    If ColBound(0) < MaxNumCol Then
                        If irows > ColBound(0) Then ColBound(0) = irows

                        'display only MaxNumCol columns, since a listview in GUI can only handle at most MaxNumCol columns
                        If ColBound(0) > MaxNumCol Then
                            ColBound(1) = MaxNumCol
                            If JustRowCol Then MsgBox("Too many columns to show in GUI!" & vbCrLf & "Only the first " & (1 + MaxNumCol).ToString & " columns will be displayed!", MsgBoxStyle.Information, "Information")
                        End If
                    End If

                    If Not JustRowCol Then
                        MyListView.BeginUpdate()

                        Dim sv As Integer = Math.Min(ColBound(1), irows)
                        Dim subitema() As String = New String(sv) {}
                        Dim NumCol As Integer = 0
                        Dim ColStart As Integer = 0

                        ' Splits at each space. Each token carries the separator before it, which
                        ' Trim removes, so "12 13 AA" gives "12", "13", "AA". This relies on runs
                        ' of spaces having been collapsed above, so no empty tokens occur.
                        For Z As Integer = 0 To inputTmp.Length - 1
                            If (inputTmp.Substring(Z, 1) = " ") OrElse Z = inputTmp.Length - 1 Then
                                subitema(NumCol) = Trim(inputTmp.Substring(ColStart, Z - ColStart + 1))
                                ColStart = Z
                                NumCol = NumCol + 1
                                ' Stops before subitema, sized sv + 1, would be indexed past its
                                ' end.
                                If NumCol > sv Then Exit For
                            End If
                        Next

                        Dim lvi As New System.Windows.Forms.ListViewItem(subitema)

                        MyListView.Items.Add(lvi)

                        MyListView.EndUpdate()
                    Else
                        If Indicator = 1 Then
                            Exit Do
                        End If
                    End If
                End If
            Loop
            FSR.Close()
            Cursor.Current = Cursors.Default
            If intRows = 0 Then
                MyModule.MyErrorMsgBox("Empty file!")
            Else
                ' Colors are painted only when items were actually added.
                If Not JustRowCol Then PaintAlternatingBackColor(MyListView, Color.Beige, Color.Snow)
            End If
        Catch ex As Exception
            intRows = 0
            MyModule.MyErrorMsgBox(ex.Message)
        End Try
    Catch ex As Exception
        intRows = 0
        MyModule.MyErrorMsgBox(ex.Message)
    End Try
End Sub

Public Function CountCharacter(ByVal value As String, ByVal ch As Char) As Integer
    Dim cnt As Integer = 0
    For Each c As Char In value
        If c = ch Then cnt += 1
    Next
    Return cnt
End Function


''' <summary>
''' TextFile is appended to, not cleared; pass an empty string to get only the table. Each column is
''' right-aligned to its longest text plus 2, so at least two spaces separate fields. For example, a
''' longest entry of "120" gives width 5: "  120", "   12". An empty list view leaves TextFile
''' unchanged.
''' </summary>
Public Sub FromListViewToTextFile(ByVal MyListView As System.Windows.Forms.ListView, ByRef TextFile As String)
    '' save listview to a "TextFile." The content of TextFile is the genotype information.
    With MyListView
        Dim N As Integer = 0
        Dim I, J As Integer
        For I = 0 To .Items.Count - 1
            If .Items(I).SubItems.Count > N Then N = .Items(I).SubItems.Count
        Next
        Dim Lengths() As Integer = New Integer((N - 1)) {}
        For I = 0 To .Items.Count - 1
            For J = 0 To .Items(I).SubItems.Count - 1
                If .Items(I).SubItems(J).Text.Length > Lengths(J) Then Lengths(J) = .Items(I).SubItems(J).Text.Length
            Next
        Next
        For I = 0 To N - 1
            Lengths(I) += 2
        Next
        For I = 0 To .Items.Count - 1
            For J = 0 To .Items(I).SubItems.Count - 1
                TextFile = TextFile & .Items(I).SubItems(J).Text.PadLeft(Lengths(J))
            Next
            TextFile = TextFile & vbCrLf
        Next
    End With
End Sub


Public Sub PaintAlternatingBackColor(ByVal lv As ListView, ByVal color1 As Color, ByVal color2 As Color)
    '' Purpose:      After populating listview by items, we need to alternative the background color so we can view gentoype easily.
    '' Input:        Color1 and Color2 are alternating background colors.
    '' Output:       It is a subroutine and does not have any return.

    If lv.Items.Count > 10000 Then
        Exit Sub
    End If

    Dim tmplvi As ListViewItem
    Dim lvicolor() As System.Drawing.Color = {color1, color2}

    lv.BeginUpdate()
    For Each tmplvi In lv.Items
        tmplvi.BackColor = lvicolor((tmplvi.Index Mod 2))
    Next
    lv.EndUpdate()
End Sub

Public Sub MyErrorMsgBox(ByVal ErrorMessage As String)
    MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, "Error Message")
End Sub

''' <summary>
''' New StreamWriter overwrites an existing file, and a failure to open it is not caught here and
''' reaches the caller. Fields are trimmed and joined by single spaces, with a trailing space on
''' each line. ErrorMSG stays "" on success. A write error is reported and ends the loop, leaving
''' the rows written so far.
''' </summary>
Public Sub SavingInput(ByVal SaveFileName As String, ByVal MyListView As ListView, ByRef ErrorMSG As String)
    Dim WrittenString As String, SW As IO.StreamWriter
    Dim tmpLi As ListViewItem, tmpLSI As ListViewItem.ListViewSubItem

    ErrorMSG = ""
    SW = New IO.StreamWriter(SaveFileName)
    For Each tmpLi In MyListView.Items
        WrittenString = ""
        For Each tmpLSI In tmpLi.SubItems
            WrittenString = WrittenString & Trim(tmpLSI.Text) & " "
        Next
        Try
            SW.WriteLine(WrittenString)
        Catch ex As Exception
            ErrorMSG = "Error saving " & SaveFileName & "!" & vbCrLf & ex.ToString
            MyModule.MyErrorMsgBox(ErrorMSG)
            Exit For
        End Try
    Next
    SW.Close()
End Sub

''' <summary>
''' Writes a header row from the column text, then one tab-separated line per item, each with a
''' trailing tab. The text always ends with a CrLf, so SetText never receives an empty string.
''' </summary>
Public Sub CopyListViewToClipboard(ByVal lv As System.Windows.Forms.ListView)
    Dim SBDR As New System.Text.StringBuilder
    For I As Integer = 0 To lv.Columns.Count - 1
        SBDR.Append(lv.Columns(I).Text)
        SBDR.Append(vbTab)
    Next I
    SBDR.Append(vbCrLf)

    For I As Integer = 0 To lv.Items.Count - 1
        For J As Integer = 0 To lv.Items(I).SubItems.Count - 1
            SBDR.Append(lv.Items(I).SubItems(J).Text)
            SBDR.Append(vbTab)
        Next J
        SBDR.Append(vbCrLf)
    Next I

    My.Computer.Clipboard.SetText(SBDR.ToString)
End Sub
End Module
