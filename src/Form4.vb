Imports System.IO
Imports System.Globalization

''' <summary>
''' Gathers the inputs for a new project. MakeProject then checks them and writes the project
''' folder. RadioButton1 selects genotype input and RadioButton2 selects simulation.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RadioButton1.Checked = True
        ' Called directly as well, because assigning Checked the value it already holds raises no
        ' CheckedChanged event.
        SetLabels()
        ' Every estimator starts checked, and MakeProject refuses a project with none checked.
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>The file boxes ask for real data's or simulated data's files.</summary>
    Private Sub SetLabels() Handles RadioButton1.CheckedChanged
        ' Only RadioButton1's CheckedChanged is handled, but it also fires when RadioButton2 is
        ' picked, because that unchecks RadioButton1. An asterisk marks a box that MakeProject
        ' lets stay empty.
        If RadioButton1.Checked Then
            Label3.Text = "Genotype file" : Label4.Text = "Frequency file*" : Label5.Text = "Error rate file*" : Label6.Text = "Dyad file*"
        Else
            Label3.Text = "Frequency file" : Label4.Text = "Relationship file" : Label5.Text = "Missing/error file*"
        End If
        ' MakeProject reads TextBox6 only in genotype mode, so the dyad row is hidden otherwise.
        Label6.Visible = RadioButton1.Checked : TextBox6.Visible = RadioButton1.Checked : Button7.Visible = RadioButton1.Checked
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then TextBox2.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub BrowseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click, Button5.Click, Button6.Click, Button7.Click
        ' The button's index in the second array picks the box at the same index, e.g. Button6
        ' gives TextBox5. The Handles list holds just these four buttons, so the index is never
        ' -1.
        Dim Box As TextBox = {TextBox3, TextBox4, TextBox5, TextBox6}(Array.IndexOf({Button4, Button5, Button6, Button7}, sender))
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then Box.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ErrorMSG As String = MakeProject()
        If ErrorMSG <> "" Then
            MyErrorMsgBox(ErrorMSG)
        Else
            ' Setting DialogResult closes a form shown with ShowDialog. On an error the form stays
            ' open for corrections.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Shared Function Fields(ByVal Line As String) As String()
        ' Spaces, commas and tabs all separate fields, and runs of them count as one, e.g. "ind1,
        ' 12<tab>14" gives ind1, 12 and 14.
        Return Line.Split(New Char() {" "c, ","c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function Rows(ByVal FileName As String) As List(Of String())
        ' Lines without fields are dropped, so row numbers need not match file lines. A missing or
        ' unreadable file throws to the caller.
        Return File.ReadAllLines(FileName).Select(Function(l) Fields(l)).Where(Function(v) v.Length > 0).ToList
    End Function

    Private Shared Function Numbers(ByVal v() As String, ByVal What As String) As Double()
        Dim x(v.Length - 1) As Double
        For i As Integer = 0 To v.Length - 1
            ' Invariant culture keeps the dot as the decimal point whatever the system locale. The
            ' message names the file so that MakeProject can return it.
            If Not Double.TryParse(v(i), NumberStyles.Float, CultureInfo.InvariantCulture, x(i)) Then Throw New InvalidDataException(What & ": """ & v(i) & """ is not a number")
        Next
        Return x
    End Function

    ''' <summary>Reads a frequency file: per locus a line of allele names and a line of frequencies.</summary>
    Private Shared Sub ReadFrequencies(ByVal FileName As String, ByVal Names As List(Of String()), ByVal Freqs As List(Of Double()))
        Dim r As List(Of String()) = Rows(FileName)
        ' Rows must pair up, so three loci need six rows. An odd count means the last names line
        ' has no frequency line.
        If r.Count = 0 OrElse r.Count Mod 2 = 1 Then Throw New InvalidDataException(FileName & ": two lines per locus are needed, allele names then frequencies")
        For i As Integer = 0 To r.Count - 1 Step 2
            ' Locus numbers are 1-based: the pair starting at row i = 4 is locus 3.
            If r(i).Length <> r(i + 1).Length Then Throw New InvalidDataException(FileName & ": locus " & (i \ 2 + 1) & " has " & r(i).Length & " alleles but " & r(i + 1).Length & " frequencies")
            ' Names and Freqs grow in step, so index l in both is the same locus. Only field
            ' counts and number form are checked here.
            Names.Add(r(i)) : Freqs.Add(Numbers(r(i + 1), FileName))
        Next
    End Sub

    ''' <summary>
    ''' Creates the project folder with its input files and Parameters.txt, then opens it.
    ''' Returns the reason when an input is missing or does not read as its layout says.
    ''' </summary>
    Public Function MakeProject() As String
        ' The checks run in this order and the first failure is returned. No input file is read
        ' until all of them pass.
        If Trim(TextBox1.Text) = "" Then Return "No project name given!"
        If Not Directory.Exists(TextBox2.Text) Then Return "The parent folder does not exist!"
        ' The message uses the label's text, e.g. "No genotype file given!" or "No frequency file
        ' given!".
        If Trim(TextBox3.Text) = "" Then Return "No " & Label3.Text.ToLower & " given!"
        If RadioButton2.Checked AndAlso Trim(TextBox4.Text) = "" Then Return "No relationship file given!"
        Dim Chosen As Integer = CheckedListBox1.CheckedIndices.Count
        If Chosen = 0 Then Return "No estimator chosen!"
        Dim Boots As Integer
        ' Empty or non-integer text fails TryParse, so 0 must be typed explicitly.
        If Not Integer.TryParse(TextBox7.Text, Boots) OrElse Boots < 0 Then Return "The number of bootstrap samples must be a whole number of 0 or more!"
        Dim Folder As String = Path.Combine(TextBox2.Text, Trim(TextBox1.Text))
        ' Only Parameters.txt marks an existing project, so a same-named folder without it gets
        ' written into.
        If File.Exists(Path.Combine(Folder, "Parameters.txt")) Then Return "The project " & Folder & " exists already!"

        Dim Names As New List(Of String()), Freqs As New List(Of Double())
        Dim Loci, Individuals, Dyads As Integer, AllPairs As Boolean = True
        ' All outputs are built in memory and written only after every check passes, so a rejected
        ' input leaves no files behind.
        Dim Files As New Dictionary(Of String, String)     ' project file name -> its text
        ' Exceptions from reading or parsing, such as InvalidDataException from Numbers, become
        ' the returned message.
        Try
            If RadioButton1.Checked Then
                Dim Geno As List(Of String()) = Rows(TextBox3.Text)
                If Geno.Count < 2 Then Return TextBox3.Text & ": fewer than two individuals!"
                Dim n As Integer = Geno(0).Length
                ' A line holds an ID and then two alleles per locus, so its field count is odd and
                ' at least 3. For example, "A 12 14 8 8" has 5 fields, giving 2 loci.
                If n < 3 OrElse n Mod 2 = 0 Then Return TextBox3.Text & ": each line needs an ID and two alleles per locus!"
                For Each g As String() In Geno
                    If g.Length <> n Then Return TextBox3.Text & ": " & g(0) & " has " & (g.Length - 1) & " alleles, not " & (n - 1) & "!"
                Next
                Loci = (n - 1) \ 2 : Individuals = Geno.Count
                ' The genotype file is copied as its original text, not rebuilt from the parsed
                ' rows.
                Files("GenotypeData.txt") = File.ReadAllText(TextBox3.Text)
                If Trim(TextBox4.Text) <> "" Then
                    ReadFrequencies(TextBox4.Text, Names, Freqs)
                    If Names.Count <> Loci Then Return TextBox4.Text & ": " & Names.Count & " loci, not " & Loci & "!"
                Else
                    ' Counted from the typed alleles; 0 is missing.
                    For l As Integer = 0 To Loci - 1
                        ' Ordinal keys give the allele names a culture-independent order, which
                        ' the frequencies then follow.
                        Dim Count As New SortedDictionary(Of String, Integer)(StringComparer.Ordinal)
                        For Each g As String() In Geno
                            ' Locus l sits in columns 1 + 2l and 2 + 2l, e.g. locus 1 is columns 3
                            ' and 4.
                            For Each a As String In {g(1 + 2 * l), g(2 + 2 * l)}
                                If a <> "0" Then Count(a) = If(Count.ContainsKey(a), Count(a), 0) + 1
                            Next
                        Next
                        Dim Total As Integer = Count.Values.Sum
                        ' For example, alleles 12, 14, 12 and 0 give 12 = 2/3 and 14 = 1/3. A
                        ' locus with only 0s gives empty name and frequency lists.
                        Names.Add(Count.Keys.ToArray) : Freqs.Add(Count.Values.Select(Function(c) c / Total).ToArray)
                    Next
                End If
                If Trim(TextBox5.Text) <> "" Then
                    Dim Rates As List(Of String()) = Rows(TextBox5.Text)
                    If Rates.Count <> Loci Then Return TextBox5.Text & ": " & Rates.Count & " error rates, not one for each of the " & Loci & " loci!"
                    ' Parsing only proves each field is a number; the results are discarded.
                    Rates.ForEach(Sub(v) Numbers(v, TextBox5.Text))
                    Files("ErrorRates.txt") = File.ReadAllText(TextBox5.Text)
                End If
                If Trim(TextBox6.Text) <> "" Then
                    Dim IDs As New HashSet(Of String)(Geno.Select(Function(g) g(0)))
                    Dim Pairs As List(Of String()) = Rows(TextBox6.Text)
                    For Each p As String() In Pairs
                        ' Each dyad line needs exactly two fields, both of them IDs taken from the
                        ' genotype file's first column.
                        If p.Length <> 2 OrElse Not IDs.Contains(p(0)) OrElse Not IDs.Contains(p(1)) Then Return TextBox6.Text & ": """ & String.Join(" ", p) & """ is not a dyad of two known individuals!"
                    Next
                    If Pairs.Count = 0 Then Return TextBox6.Text & ": no dyads!"
                    Files("Dyads.txt") = File.ReadAllText(TextBox6.Text)
                    AllPairs = False : Dyads = Pairs.Count
                End If
            Else
                ' In simulation mode TextBox3 holds the frequency file, as SetLabels relabels the
                ' boxes.
                ReadFrequencies(TextBox3.Text, Names, Freqs)
                Loci = Names.Count
                Files("SimuFrequencyData.txt") = File.ReadAllText(TextBox3.Text)
                Dim Total As Integer = 0
                For Each v As String() In Rows(TextBox4.Text)
                    Dim x() As Double = Numbers(v, TextBox4.Text)
                    ' A line holds nine Delta values and then a dyad count, which must be a whole
                    ' number of 0 or more. For example, "0 0 0 0 0 0 0 1 0 50" asks for 50 dyads.
                    If x.Length <> 10 OrElse x(9) < 0 OrElse x(9) <> Math.Floor(x(9)) Then Return TextBox4.Text & ": each line needs Delta1 to Delta9 and a number of dyads!"
                    Total += CInt(x(9))
                Next
                If Total < 1 Then Return TextBox4.Text & ": no dyads to simulate!"
                ' Two individuals are counted per dyad, so lines for 50 and 30 dyads give 160.
                ' AllPairs stays True, so NumberofDyads becomes 160 * 159 / 2 = 12720.
                Individuals = 2 * Total
                Files("SimuRelatedness.txt") = File.ReadAllText(TextBox4.Text)
                If Trim(TextBox5.Text) <> "" Then
                    Dim Rates As List(Of String()) = Rows(TextBox5.Text)
                    ' Each line must hold exactly two numbers: the missing rate, then the error
                    ' rate.
                    If Rates.Count <> Loci OrElse Rates.Any(Function(v) v.Length <> 2) Then Return TextBox5.Text & ": one line per locus is needed, its missing rate and error rate!"
                    Rates.ForEach(Sub(v) Numbers(v, TextBox5.Text))
                    Files("SimuErrorRates.txt") = File.ReadAllText(TextBox5.Text)
                    ' ErrorRates.txt takes only the second column, e.g. "0.05 0.01" contributes
                    ' 0.01. This also makes Parameters.txt name that file.
                    Files("ErrorRates.txt") = String.Join(vbCrLf, Rates.Select(Function(v) v(1))) & vbCrLf
                End If
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
        ' Without a dyad list every pair counts, e.g. 30 individuals give 30 * 29 / 2 = 435 dyads.
        If AllPairs Then Dyads = Individuals * (Individuals - 1) \ 2

        ' FrequencyData.txt is regenerated from the parsed values in invariant culture with at
        ' most six decimals, e.g. 2/3 becomes 0.666667 and 0.5 stays 0.5.
        Dim Freq As New Text.StringBuilder
        For l As Integer = 0 To Names.Count - 1
            Freq.AppendLine(String.Join(" ", Names(l)))
            Freq.AppendLine(String.Join(" ", Freqs(l).Select(Function(x) x.ToString("0.######", CultureInfo.InvariantCulture))))
        Next
        If Not Files.ContainsKey("FrequencyData.txt") Then Files("FrequencyData.txt") = Freq.ToString
        ' One 0 or 1 is written per RMethod element, taken from the list item at the same index.
        ' For example, items 0 and 2 of four checked give "1 0 1 0".
        Dim Methods As String = String.Join(" ", Enumerable.Range(0, RMethod.Length).Select(Function(i) If(CheckedListBox1.GetItemChecked(i), "1", "0")))
        Dim Par As New Text.StringBuilder
        Par.AppendLine("NumLoci " & Loci).AppendLine("NumIndividuals " & Individuals).AppendLine("MaxNumAllele " & Names.Max(Function(v) v.Length))
        ' ConstrainF is written inverted: a checked CheckBox1 gives 0.
        Par.AppendLine("SimulateGenotype " & If(RadioButton2.Checked, 1, 0)).AppendLine("ConstrainF " & If(CheckBox1.Checked, 0, 1))
        Par.AppendLine("BootsSamples " & Boots).AppendLine("AllDyads " & If(AllPairs, 1, 0)).AppendLine("NumberofDyads " & Dyads)
        Par.AppendLine("RMethod " & Methods)
        If Files.ContainsKey("ErrorRates.txt") Then Par.AppendLine("ErrorRateFile ErrorRates.txt")
        Files("Parameters.txt") = Par.ToString
        Try
            ' CreateDirectory does nothing if the folder exists, and WriteAllText overwrites
            ' same-named files. Files written before a failure stay on disk.
            Directory.CreateDirectory(Folder)
            For Each f As KeyValuePair(Of String, String) In Files
                File.WriteAllText(Path.Combine(Folder, f.Key), f.Value)
            Next
        Catch ex As Exception
            Return ex.Message
        End Try

        ' The project opens only after every file is written. An empty string tells Button1_Click
        ' that it succeeded.
        Form1.OpenProject(Folder)
        Return ""
    End Function

End Class
