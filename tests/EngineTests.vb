Imports Coancestry

Public Class EngineTests

    ' AA1 and AA2 share both alleles at locus 1 (configuration 7) and one at locus 2 (8); BB1 is
    ' homozygous for 1 at locus 1 and missing at locus 2. LynchLi and DyadML are not chosen.
    Friend Shared Function SmallProject(Optional ByVal boots As Integer = 50) As String
        ' By default the project has two loci, three individuals and 50 bootstrap samples, and
        ' AllDyads 1 asks for all three pairs.
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "Parameters.txt"), "NumLoci 2" & vbLf & "NumIndividuals 3" & vbLf & "MaxNumAllele 3" & vbLf & "SimulateGenotype 0" & vbLf &
                          "ConstrainF 0" & vbLf & "BootsSamples " & boots & vbLf & "AllDyads 1" & vbLf & "NumberofDyads 3" & vbLf & "RMethod 1 1 0 1 1 1 0" & vbLf)
        ' "0 0" marks BB1's second locus as missing, so any pair with BB1 is typed at locus 1
        ' only.
        File.WriteAllText(Path.Combine(folder, "GenotypeData.txt"), "AA1 1 2 3 4" & vbLf & "AA2 1 2 3 5" & vbLf & "BB1 1 1 0 0" & vbLf)
        File.WriteAllText(Path.Combine(folder, "FrequencyData.txt"), "1 2" & vbLf & "0.5 0.5" & vbLf & "3 4 5" & vbLf & "0.5 0.25 0.25" & vbLf)
        Return folder
    End Function

    Friend Shared Function RunEngine(ByVal folder As String) As Integer
        ' No argument is passed, so the engine works in the folder it is started in.
        Dim info As New ProcessStartInfo(Path.Combine(ProgramFolder, "TrioR11.exe")) With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            ' Standard output is read to its end before waiting, so the engine cannot block on a
            ' full pipe. Its text is dropped and only the exit code is returned.
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    Private Shared Function Table(ByVal folder As String, ByVal name As String) As String()()
        ' Every result file read here is comma separated, and each line becomes an array of its
        ' fields.
        Return File.ReadAllLines(Path.Combine(folder, name)).Select(Function(l) l.Split(","c)).ToArray
    End Function

    <Fact>
    Public Sub TheEngineWritesItsFiguresInTheProgramsLayouts()
        Dim folder As String = SmallProject()
        Assert.Equal(0, RunEngine(folder))
        Dim r()() As String = Table(folder, "RelatednessEstimates.txt")
        ' Dyads in file order 1-2, 1-3, 2-3. AA1-AA2: P7 = P8 = 1/2, r = 1/2 + 1/4.
        Assert.Equal({"1", "AA1", "AA2", "AAAA", "0.75000", "0.75000", "0.00000", "0.75000", "0.75000", "0.75000", "0.00000"}, r(0))
        ' AA1-BB1: one locus typed in both, configuration 5, r = 1/2.
        Assert.Equal({"2", "AA1", "BB1", "AABB", "0.50000"}, r(1).Take(5).ToArray)
        ' The third pair, AA2-BB1, comes last.
        Assert.Equal("3", r(2)(0))
        ' After the four head fields come the four Delta estimators. The last, DyadML, is not
        ' chosen and so gives 0.
        Assert.Equal({"0.50000", "0.50000", "0.50000", "0.00000"}, Table(folder, "Delta7Estimates.txt")(0).Skip(4).ToArray)
        Assert.Equal({"0.50000", "0.50000", "0.50000", "0.00000"}, Table(folder, "Delta8Estimates.txt")(0).Skip(4).ToArray)
        ' Twelve fields: the four head fields, then a Delta7 and Delta8 pair for each of the four
        ' estimators.
        Assert.Equal(12, Table(folder, "Delta7Delta8Estimates.txt")(0).Length)
        ' Delta1..Delta9 of TrioML then of DyadML (not chosen: 0).
        Dim d19() As String = Table(folder, "Delta19Estimates.Txt")(0)
        ' 22 = 4 + 2 × 9. Field 10 is TrioML's Delta7 (4 + 6) and field 19 is DyadML's Delta7 (4 +
        ' 9 + 6).
        Assert.Equal(22, d19.Length) : Assert.Equal("0.50000", d19(10)) : Assert.Equal("0.00000", d19(19))
        ' F of AA1: locus 1 (0 - 0.5)/0.5 = -1, locus 2 (0 - 0.375)/0.625 = -0.6; BB1: (1 - 0.5)/0.5.
        Dim f()() As String = Table(folder, "InbreedingEstimates.txt")
        ' With ConstrainF 0, four estimators follow the ID. AA1's figure is (-1 - 0.6) / 2 = -0.8,
        ' and DyadML, not chosen, gives 0.
        Assert.Equal({"AA1", "-0.80000", "-0.80000", "-0.80000", "0.00000"}, f(0))
        ' BB1 is typed at locus 1 only, so its figure comes from that locus alone.
        Assert.Equal({"BB1", "1.00000", "1.00000", "1.00000", "0.00000"}, f(2))
        ' CI95: a low and a high bound around each estimate.
        Dim ci()() As String = Table(folder, "RelatednessCI95.Txt")
        ' 18 = 4 head fields plus a low and a high bound for each of the seven estimators.
        Assert.Equal(18, ci(0).Length)
        For d As Integer = 0 To 2
            ' Each pair's first estimate must lie within its own bounds.
            Assert.InRange(Val(r(d)(4)), Val(ci(d)(4)), Val(ci(d)(5)))
        Next
        ' For AA1-AA2, locus 1 alone gives r = 1 and locus 2 alone gives r = 0.5, so 50 resamples
        ' of the two loci spread the figure and the bounds are expected to differ.
        Assert.True(Val(ci(0)(4)) < Val(ci(0)(5)))
        ' Nine fields: the ID plus a low and a high bound for each of the four inbreeding
        ' estimators.
        Assert.Equal(9, Table(folder, "InbreedingCI95.txt")(0).Length)
    End Sub

    <Fact>
    Public Sub TheEngineWritesNoCI95WithoutBootstrapAndFailsWithoutParameters()
        ' BootsSamples 0 turns the bootstrap off, yet the estimate files are still expected.
        Dim folder As String = SmallProject(0)
        Assert.Equal(0, RunEngine(folder))
        Assert.False(File.Exists(Path.Combine(folder, "RelatednessCI95.Txt")))
        Assert.True(File.Exists(Path.Combine(folder, "Delta7Estimates.txt")))
        ' A folder without Parameters.txt makes the engine fail with exit code 1.
        Assert.Equal(1, RunEngine(NewFolder()))
        ' The folder of the finished run is reused. BB2 gives two alleles where two loci need
        ' four, so the run fails.
        File.AppendAllText(Path.Combine(folder, "GenotypeData.txt"), "BB2 1 1" & vbLf)
        Assert.Equal(1, RunEngine(folder))
    End Sub

    <Fact>
    Public Sub ASimulatedProjectGetsItsGenotypesAndTheTruth()
        Dim folder As String = NewFolder()
        ' 15 is the number of pairs among the six simulated individuals.
        File.WriteAllText(Path.Combine(folder, "Parameters.txt"), "NumLoci 3" & vbLf & "NumIndividuals 6" & vbLf & "SimulateGenotype 1" & vbLf & "ConstrainF 1" & vbLf &
                          "BootsSamples 0" & vbLf & "AllDyads 1" & vbLf & "NumberofDyads 15" & vbLf & "RMethod 1 1 1 1 1 1 1" & vbLf)
        Dim freq As String = "A B C" & vbLf & "0.2 0.3 0.5" & vbLf & "A B" & vbLf & "0.5 0.5" & vbLf & "A B C D" & vbLf & "0.25 0.25 0.25 0.25" & vbLf
        File.WriteAllText(Path.Combine(folder, "SimuFrequencyData.txt"), freq)
        File.WriteAllText(Path.Combine(folder, "FrequencyData.txt"), freq)
        ' Two pairs of identical twins (Delta7 = 1), then one unrelated pair.
        File.WriteAllText(Path.Combine(folder, "SimuRelatedness.txt"), "0 0 0 0 0 0 1 0 0 2" & vbLf & "0 0 0 0 0 0 0 0 1 1" & vbLf)
        Assert.Equal(0, RunEngine(folder))
        ' GenotypeData.txt is space separated, so Table leaves each line whole in field 0 and it
        ' is split again on spaces.
        Dim geno()() As String = Table(folder, "GenotypeData.txt").Select(Function(l) l(0).Split(" "c)).ToArray
        Assert.Equal(6, geno.Length)
        ' Identical twins share every allele, since no SimuErrorRates.txt adds missing or changed
        ' alleles.
        Assert.Equal(geno(0).Skip(1), geno(1).Skip(1))
        Dim r()() As String = Table(folder, "RelatednessEstimates.txt")
        ' 13 = 4 head fields, seven estimators, the true r and the realised r.
        Assert.Equal(15, r.Length) : Assert.Equal(13, r(0).Length)
        ' Dyad 1 (twins 1-2) and dyad 10 (twins 3-4): true and realised r = 1; dyad 2 crosses families.
        Assert.Equal({"1.00000", "1.00000", "1.00000"}, {r(0)(4), r(0)(11), r(0)(12)})
        ' Pairs run 1-2 to 1-6 (five), then 2-3 to 2-6 (four), so index 9 is the pair 3-4.
        Assert.Equal({"1.00000", "1.00000"}, {r(9)(11), r(9)(12)})
        Assert.Equal({"0.00000", "0.00000"}, {r(1)(11), r(1)(12)})
        ' The last pair, 5-6, is the unrelated dyad, whose Delta9 = 1 gives a true r of 0.
        Assert.Equal("0.00000", r(14)(11))
        ' Field 8 follows the four head fields and the four estimators, so it holds the twins'
        ' true Delta7.
        Assert.Equal("1.00000", Table(folder, "Delta7Estimates.txt")(0)(8))
        ' ConstrainF 1: ID, Ritland, LynchRd, TrueValue.
        Assert.Equal(4, Table(folder, "InbreedingEstimates.txt")(0).Length)
    End Sub

    <Fact>
    Public Sub StartRunningThroughForm1LightsTheResultMenus()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   Assert.True(f.OpenProject(SmallProject()))
                   ' The result menus stay off until a run has finished.
                   Assert.False(f.RelatednessToolStripMenuItem.Enabled)
                   UI.Answer()
                   f.StartRunningToolStripMenuItem.PerformClick()
                   ' The run counts as in progress as soon as the click returns.
                   Assert.True(f.MyProcessRunning) : Assert.True(f.StopRunningToolStripMenuItem.Enabled)
                   Dim t As Date = Now
                   ' DoEvents lets the form process its events while the engine runs, and the wait
                   ' gives up after 60 seconds.
                   While f.MyProcessRunning AndAlso Now.Subtract(t).TotalSeconds < 60
                       Application.DoEvents()
                       Threading.Thread.Sleep(20)
                   End While
                   Assert.False(f.MyProcessRunning)
                   Assert.Equal({"The run has finished."}, UI.Messages)
                   Assert.True(f.RelatednessToolStripMenuItem.Enabled) : Assert.True(f.RelatednessCI95ToolStripMenuItem.Enabled)
                   Assert.True(f.Δ19EstimatesToolStripMenuItem.Enabled) : Assert.True(f.StartRunningToolStripMenuItem.Enabled)
                   ' The progress bar ends at 3 of 3, one step for each pair of the small project.
                   Assert.Equal(3, Form7ProgressBar1Max) : Assert.Equal(3, Form7ProgressBar1Value) : Assert.NotEqual("", Form7TextBoxText(3))
                   ' Stop Running ends a run at once.
                   f.StartRunning()
                   ' The assertions follow the click with no wait, so stopping must take effect at
                   ' once.
                   f.StopRunningToolStripMenuItem.PerformClick()
                   Assert.False(f.MyProcessRunning) : Assert.True(f.StartRunningToolStripMenuItem.Enabled)
                   f.CloseProject()
               End Sub)
    End Sub

    <Fact>
    Public Sub CloseProjectDuringARunStopsTheEngine()
        UI.Run(Sub()
                   Dim f As Form1 = MainForm()
                   ' Two million bootstrap samples keep the engine busy long enough to still be
                   ' running when the project is closed.
                   Assert.True(f.OpenProject(SmallProject(2000000)))
                   f.StartRunningToolStripMenuItem.PerformClick()
                   ' The engine process is read from Form1's private EngineProcess field, so the
                   ' test can still watch it after the close.
                   Dim engine As Process = CType(GetType(Form1).GetField("EngineProcess", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Process)
                   f.CloseProjectToolStripMenuItem.PerformClick()
                   ' Closing the project must end the engine within five seconds.
                   Assert.True(engine.WaitForExit(5000))
                   Assert.True(f.OpenProject(SmallProject()))
                   ' After a close during a run, a newly opened project finds the menus in their
                   ' idle state.
                   Assert.True(f.StartRunningToolStripMenuItem.Enabled) : Assert.False(f.StopRunningToolStripMenuItem.Enabled)
                   f.CloseProject()
               End Sub)
    End Sub

End Class
