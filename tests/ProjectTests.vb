Imports Coancestry

''' <summary>
''' Tests opening and closing projects, the recent-projects list, and the New Project form. After
''' OpenProject or CloseProject, each test checks the shared MyModule globals, such as NumLoci and
''' NumberofDyads, together with Form1's menu states. CopyOfSample gives each test its own copy of
''' the sample project, so the files it writes leave the samples untouched. NewProjectForm fills
''' Form4 as a user would and calls MakeProject, which returns an empty string on success or the
''' refusal text.
''' </summary>
Public Class ProjectTests

    Private Function CopyOfSample() As String
        Dim folder As String = Path.Combine(NewFolder(), "SampleProject")
        Directory.CreateDirectory(folder)
        ' The samples folder is found three levels above the program folder. Only the files at its
        ' top level are copied.
        For Each f As String In Directory.GetFiles(Path.Combine(ProgramFolder, "..", "..", "..", "samples", "SampleProject"))
            File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
        Next
        Return folder
    End Function

    <Fact>
    Public Sub OpenProjectReadsTheParametersAndCloseProjectGreysTheMenus()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Dim folder As String = CopyOfSample()
                   Assert.True(f.OpenProject(folder))
                   Assert.Equal(6, NumLoci) : Assert.Equal(12, NumIndividuals) : Assert.Equal(5, MaxNumAllele)
                   Assert.Equal(100, BootsSamples) : Assert.Equal(0, ConstrainF) : Assert.False(SimulateGenotype)
                   ' 66 dyads is 12 × 11 / 2, every pair of the 12 individuals, since AllDyads is
                   ' set. RMethod has one flag for each of the seven estimators.
                   Assert.True(AllDyads) : Assert.Equal(66, NumberofDyads) : Assert.Equal({1, 1, 1, 1, 1, 1, 1}, RMethod)
                   Assert.Equal("SampleProject", ProjectName)
                   Assert.Equal("Coancestry (Project: SampleProject)", f.Text)
                   Assert.True(f.RunToolStripMenuItem.Enabled) : Assert.True(f.StartRunningToolStripMenuItem.Enabled)
                   ' New Project stays greyed out while a project is open, and Stop stays greyed
                   ' out because nothing is running.
                   Assert.False(f.NewProjectToolStripMenuItem.Enabled) : Assert.False(f.StopRunningToolStripMenuItem.Enabled)
                   ' No results yet.
                   Assert.False(f.RelatednessToolStripMenuItem.Enabled) : Assert.False(f.SimulatedRelatednessToolStripMenuItem.Enabled)
                   f.CloseProjectToolStripMenuItem.PerformClick()
                   ' Closing the project clears ProjectSelected and returns the title to the bare
                   ' program name.
                   Assert.False(ProjectSelected) : Assert.Equal("Coancestry", f.Text)
                   Assert.False(f.RunToolStripMenuItem.Enabled) : Assert.True(f.NewProjectToolStripMenuItem.Enabled)
                   Assert.False(f.GenotypeToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub AFolderWithoutParametersIsRefused()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ' Any open project is closed first, so that one left over from an earlier test
                   ' cannot count as selected.
                   f.CloseProject()
                   UI.Answer()
                   ' A fresh folder has no Parameters.txt, so OpenProject refuses it with exactly
                   ' one message.
                   Assert.False(f.OpenProject(NewFolder()))
                   Assert.Single(UI.Messages)
                   Assert.False(ProjectSelected) : Assert.False(f.RunToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecentProjectsAreNewestFirstWithoutRepeatsAndAtMostSix()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ' Pointing CurrentDir at a new folder starts RecentProjects.txt empty.
                   CurrentDir = NewFolder()
                   f.LoadRecentProjects()
                   ' Eight additions with one repeat go as follows. "a" moves to the front again
                   ' instead of appearing twice. After "g" the list would hold seven entries, so
                   ' the oldest, "b", is dropped, leaving g f e d a c.
                   For Each name As String In {"a", "b", "c", "a", "d", "e", "f", "g"}
                       f.AddRecentProject("/p/" & name)
                   Next
                   Assert.Equal({"/p/g", "/p/f", "/p/e", "/p/d", "/p/a", "/p/c"}, File.ReadAllLines(Path.Combine(CurrentDir, "RecentProjects.txt")))
                   Assert.Equal("/p/g", f.Project1ToolStripMenuItem.Text)
                   Assert.Equal(6, NumberRecentProjects) : Assert.True(f.Project6ToolStripMenuItem.Available)
                   ' The list is replaced by one path that does not exist. Reloading shows a
                   ' single menu item and hides the rest.
                   File.WriteAllLines(Path.Combine(CurrentDir, "RecentProjects.txt"), {"/gone"})
                   f.LoadRecentProjects()
                   Assert.Equal(1, NumberRecentProjects) : Assert.False(f.Project2ToolStripMenuItem.Available)
                   UI.Answer()
                   ' Clicking an entry whose folder is gone gives one message instead of opening a
                   ' project.
                   f.Project1ToolStripMenuItem.PerformClick()
                   Assert.Contains("no longer exists", UI.Messages.Single)
               End Sub)
    End Sub

    ' New Project's form filled in as a user would, then its OK button's work; returns the refusal.
    Private Function NewProjectForm(ByVal parent As String, ByVal name As String, ByVal simulated As Boolean, ByVal ParamArray files() As String) As String
        ' The form is never shown. Using still disposes its controls when MakeProject returns.
        Using form As New Form4
        form.TextBox1.Text = name : form.TextBox2.Text = parent
        form.RadioButton1.Checked = Not simulated : form.RadioButton2.Checked = simulated
        ' Files fill TextBox3 to TextBox6 in order, and only as many boxes are filled as files are
        ' given.
        Dim boxes() As TextBox = {form.TextBox3, form.TextBox4, form.TextBox5, form.TextBox6}
        For i As Integer = 0 To files.Length - 1
            boxes(i).Text = files(i)
        Next
        For i As Integer = 0 To 6
            ' All seven estimator boxes are checked except the third, which is why the next test
            ' expects RMethod 1 1 0 1 1 1 1.
            form.CheckedListBox1.SetItemChecked(i, i <> 2)
        Next
        ' The bootstrap count of 20 appears as BootsSamples 20 in Parameters.txt.
        form.CheckBox1.Checked = True : form.TextBox7.Text = "20"
        ' MakeProject carries out the OK button's work without the form being shown.
        Return form.MakeProject()
        End Using
    End Function

    <Fact>
    Public Sub NewProjectCountsTheFrequenciesFromTheGenotypesAndOpensTheProject()
        UI.Run(Sub()
                   MainForm.CloseProject()
                   Dim parent As String = NewFolder()
                   Dim geno As String = Path.Combine(parent, "geno.txt")
                   ' Three individuals with two loci each. AA2's "0 0" marks its second locus as
                   ' missing.
                   File.WriteAllText(geno, "AA1 1 2 3 3" & vbLf & "AA2 1 1 0 0" & vbLf & "BB1 2 2 3 4" & vbLf)
                   Assert.Equal("", NewProjectForm(parent, "P1", False, geno))
                   Dim folder As String = Path.Combine(parent, "P1")
                   ' Locus 1: 1 1 1 2 2 2 gives 0.5 each; locus 2 (missing left out): 3 3 3 4.
                   Assert.Equal({"1 2", "0.5 0.5", "3 4", "0.75 0.25"}, File.ReadAllLines(Path.Combine(folder, "FrequencyData.txt")))
                   ' MaxNumAllele is 2 because each locus has two alleles. NumberofDyads is 3 × 2
                   ' / 2 = 3. The third RMethod flag is 0 because its box was left unchecked.
                   Assert.Equal({"NumLoci 2", "NumIndividuals 3", "MaxNumAllele 2", "SimulateGenotype 0", "ConstrainF 0", "BootsSamples 20", "AllDyads 1", "NumberofDyads 3", "RMethod 1 1 0 1 1 1 1"}, File.ReadAllLines(Path.Combine(folder, "Parameters.txt")))
                   ' The genotype file is copied into the project unchanged.
                   Assert.Equal(File.ReadAllText(geno), File.ReadAllText(Path.Combine(folder, "GenotypeData.txt")))
                   Assert.True(ProjectSelected) : Assert.Equal("P1", ProjectName) : Assert.Equal(3, NumberofDyads)
                   MainForm.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewProjectRefusesMissingOrUnreadableInput()
        UI.Run(Sub()
                   Dim parent As String = NewFolder()
                   Dim geno As String = Path.Combine(parent, "geno.txt"), dyads As String = Path.Combine(parent, "dyads.txt")
                   ' AA2 has only three allele values where two loci need four.
                   File.WriteAllText(geno, "AA1 1 2 3 3" & vbLf & "AA2 1 1 0" & vbLf)
                   ' A name made of a single space counts as no name at all.
                   Assert.Equal("No project name given!", NewProjectForm(parent, " ", False, geno))
                   Assert.Contains("AA2 has 3 alleles, not 4", NewProjectForm(parent, "P", False, geno))
                   File.WriteAllText(geno, "AA1 1 2 3 3" & vbLf & "AA2 1 1 0 0" & vbLf)
                   File.WriteAllText(dyads, "AA1 ZZ9" & vbLf)
                   ' The dyad file goes in the fourth box, after two empty ones. ZZ9 is not an
                   ' individual in the genotype file.
                   Assert.Contains("is not a dyad of two known individuals", NewProjectForm(parent, "P", False, geno, "", "", dyads))
                   Assert.Contains("Could not find", NewProjectForm(parent, "P", False, Path.Combine(parent, "none.txt")))
                   ' None of the refusals leaves a project folder behind.
                   Assert.False(Directory.Exists(Path.Combine(parent, "P")))
               End Sub)
    End Sub

    <Fact>
    Public Sub NewSimulatedProjectWritesTheSimulationInputsAndReadsTheTruth()
        UI.Run(Sub()
                   MainForm.CloseProject()
                   Dim parent As String = NewFolder()
                   Dim freq As String = Path.Combine(parent, "f.txt"), rel As String = Path.Combine(parent, "r.txt"), rates As String = Path.Combine(parent, "e.txt")
                   ' Each locus takes two lines: its allele names, then their frequencies. That
                   ' makes two loci.
                   File.WriteAllText(freq, "A B C" & vbLf & "0.2 0.3 0.5" & vbLf & "A B" & vbLf & "0.5 0.5" & vbLf)
                   File.WriteAllText(rel, "0 0 0 0 0 0 0 1 0 2" & vbLf & "0 0 0 0 0 0 0 0 1 1" & vbLf)
                   File.WriteAllText(rates, "0.1 0.01" & vbLf & "0 0.02" & vbLf)
                   Assert.Equal("", NewProjectForm(parent, "S", True, freq, rel, rates))
                   Dim folder As String = Path.Combine(parent, "S")
                   Dim par() As String = File.ReadAllLines(Path.Combine(folder, "Parameters.txt"))
                   ' The relationship lines lead to 6 individuals, and 6 × 5 / 2 = 15 dyads.
                   Assert.Contains("NumLoci 2", par) : Assert.Contains("NumIndividuals 6", par) : Assert.Contains("NumberofDyads 15", par)
                   Assert.Contains("SimulateGenotype 1", par) : Assert.Contains("ErrorRateFile ErrorRates.txt", par)
                   ' ErrorRates.txt receives the second number of each line in the rates file,
                   ' 0.01 and 0.02.
                   Assert.Equal({"0.01", "0.02"}, File.ReadAllLines(Path.Combine(folder, "ErrorRates.txt")))
                   Assert.Equal(File.ReadAllText(freq), File.ReadAllText(Path.Combine(folder, "SimuFrequencyData.txt")))
                   ' The frequency file is copied as SimuFrequencyData.txt and is also read back
                   ' line by line as FrequencyData.txt.
                   Assert.Equal({"A B C", "0.2 0.3 0.5", "A B", "0.5 0.5"}, File.ReadAllLines(Path.Combine(folder, "FrequencyData.txt")))
                   Assert.True(SimulateGenotype)
                   ' TrueRelatednessValues(1, 8) matches the ninth number, 1, on the second
                   ' relationship line.
                   Assert.Equal(2, TrueRelatednessFamilySize(0)) : Assert.Equal(1.0F, TrueRelatednessValues(1, 8))
                   Assert.True(MainForm.SimulatedRelatednessToolStripMenuItem.Enabled)
                   ' A simulated project with no relationship file is refused with this exact
                   ' text.
                   Assert.Equal("No relationship file given!", NewProjectForm(parent, "T", True, freq))
                   MainForm.CloseProject()
               End Sub)
    End Sub

End Class
