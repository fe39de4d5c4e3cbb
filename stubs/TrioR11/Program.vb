' Stand-in for the estimation engine TrioR11.exe, a separate program that cannot be had. It reads a
' project folder (the current folder, or the folder given as its argument), draws the genotypes of
' a simulated project, and writes every result file in the layouts the program reads. Its figures
' are plain ones computed from the input and are NOT the real estimators: for a pair, the share of
' loci typed in both in each of the nine identity-by-state configurations P1 to P9 (Delta1 to
' Delta9 = P1 to P9, r = P1 + P7 + (P3 + P5 + P8) / 2); for an individual, the mean over its typed
' loci of (homozygous - sum p^2) / (1 - sum p^2). Every chosen estimator gets that figure, one not
' chosen gets 0. CI95: loci drawn with replacement BootsSamples times, 2.5% and 97.5% order
' statistics. Standard output: "Progress <done> <total>" lines and messages; exit code 0 when all
' files are written, else 1 with the reason.
Imports System.Globalization

Module Program

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Rnd As New Random(20100101)
    Private Par As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
    Private NumLoci, NumInd, Boots, ConstrainF As Integer
    Private RMethod(6) As Integer
    Private Simulate, AllDyads As Boolean
    Private IDs As New List(Of String)
    Private Geno As New List(Of String(,))          ' per individual: (locus, 0/1) allele, "0" = missing
    Private AlleleNames As New List(Of String())
    Private AlleleFreqs As New List(Of Double())
    ' Simulation truth: per individual its relationship row (-1 none) and the pair's partner.
    Private TrueDelta As New List(Of Double())
    Private Family As New List(Of Integer)
    Private RealizedR As New List(Of Double)

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length > 0 Then Directory.SetCurrentDirectory(args(0))
            Run()
            Console.WriteLine("Finished")
            Return 0
        Catch ex As Exception
            Console.WriteLine("Error: " & ex.Message)
            Return 1
        End Try
    End Function

    Private Function Fields(ByVal line As String) As String()
        Return line.Split(New Char() {" "c, ","c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function Int(ByVal name As String, ByVal def As Integer) As Integer
        Return If(Par.ContainsKey(name), CInt(Val(Par(name)(0))), def)
    End Function

    Private Function F(ByVal x As Double) As String
        Return x.ToString("0.00000", Inv)
    End Function

    ' Frequency file: two lines per locus, the allele names then their frequencies.
    Private Sub ReadFrequencies(ByVal file As String)
        Dim lines() As String = System.IO.File.ReadAllLines(file).Where(Function(l) l.Trim <> "").ToArray
        If lines.Length Mod 2 <> 0 Then Throw New Exception(file & ": an allele line without its frequency line")
        For i As Integer = 0 To lines.Length - 1 Step 2
            Dim names() As String = Fields(lines(i)), fr() As String = Fields(lines(i + 1))
            If names.Length <> fr.Length Then Throw New Exception(file & ": locus " & (i \ 2 + 1) & " has " & names.Length & " alleles but " & fr.Length & " frequencies")
            AlleleNames.Add(names)
            AlleleFreqs.Add(fr.Select(Function(s) Double.Parse(s, Inv)).ToArray)
        Next
    End Sub

    Private Function Draw(ByVal locus As Integer) As String
        Dim u As Double = Rnd.NextDouble, p() As Double = AlleleFreqs(locus)
        For k As Integer = 0 To p.Length - 1
            u -= p(k)
            If u < 0 Then Return AlleleNames(locus)(k)
        Next
        Return AlleleNames(locus)(p.Length - 1)
    End Function

    ' Draws the genotypes of every simulated dyad and writes GenotypeData.txt.
    Private Sub Simulate_Genotypes()
        ReadFrequencies("SimuFrequencyData.txt")
        NumLoci = AlleleNames.Count
        Dim rates As New List(Of Double())
        If File.Exists("SimuErrorRates.txt") Then
            For Each l As String In File.ReadAllLines("SimuErrorRates.txt")
                If l.Trim <> "" Then rates.Add(Fields(l).Select(Function(s) Double.Parse(s, Inv)).ToArray)
            Next
        End If
        Dim rel As Integer = 0, dyad As Integer = 0
        For Each l As String In File.ReadAllLines("SimuRelatedness.txt")
            If l.Trim = "" Then Continue For
            Dim v() As Double = Fields(l).Select(Function(s) Double.Parse(s, Inv)).ToArray
            If v.Length < 10 Then Throw New Exception("SimuRelatedness.txt: a line needs Delta1 to Delta9 and a number of dyads")
            rel += 1
            For d As Integer = 1 To CInt(v(9))
                Dim g1(NumLoci - 1, 1), g2(NumLoci - 1, 1) As String, realized As Double = 0
                For locus As Integer = 0 To NumLoci - 1
                    Dim u As Double = Rnd.NextDouble, s As Integer = 8
                    For k As Integer = 0 To 8
                        u -= v(k)
                        If u < 0 Then s = k : Exit For
                    Next
                    Dim a As String = Draw(locus), b As String = Draw(locus), c As String = Draw(locus), e As String = Draw(locus)
                    ' Jacquard state s + 1: which of the four genes are identical by descent.
                    Select Case s + 1
                        Case 1 : b = a : c = a : e = a
                        Case 2 : b = a : e = c
                        Case 3 : b = a : c = a
                        Case 4 : b = a
                        Case 5 : c = a : e = a
                        Case 6 : e = c
                        Case 7 : c = a : e = b
                        Case 8 : c = a
                    End Select
                    realized += If(s = 0 OrElse s = 6, 1, If(s = 2 OrElse s = 4 OrElse s = 7, 0.5, 0)) / NumLoci
                    g1(locus, 0) = a : g1(locus, 1) = b : g2(locus, 0) = c : g2(locus, 1) = e
                    If locus < rates.Count Then
                        For Each g As String(,) In {g1, g2}
                            If Rnd.NextDouble < rates(locus)(0) Then
                                g(locus, 0) = "0" : g(locus, 1) = "0"
                            ElseIf rates(locus).Length > 1 AndAlso Rnd.NextDouble < rates(locus)(1) Then
                                g(locus, Rnd.Next(2)) = Draw(locus)
                            End If
                        Next
                    End If
                Next
                dyad += 1
                Dim code As String = "R" & ChrW(AscW("A"c) + (rel - 1) Mod 26)
                For Each m As Integer In {1, 2}
                    IDs.Add(code & d.ToString("0000") & "_" & m)
                    Geno.Add(If(m = 1, g1, g2))
                    TrueDelta.Add(v)
                    Family.Add(dyad)
                    RealizedR.Add(realized)
                Next
            Next
        Next
        Using sw As New StreamWriter("GenotypeData.txt")
            For i As Integer = 0 To IDs.Count - 1
                Dim sb As New Text.StringBuilder(IDs(i))
                For locus As Integer = 0 To NumLoci - 1
                    sb.Append(" " & Geno(i)(locus, 0) & " " & Geno(i)(locus, 1))
                Next
                sw.WriteLine(sb.ToString)
            Next
        End Using
        Console.WriteLine("Simulated " & IDs.Count & " individuals at " & NumLoci & " loci")
    End Sub

    Private Sub ReadGenotypes()
        For Each l As String In File.ReadAllLines("GenotypeData.txt")
            Dim v() As String = Fields(l)
            If v.Length = 0 Then Continue For
            If v.Length <> 1 + 2 * NumLoci Then Throw New Exception("GenotypeData.txt: " & v(0) & " has " & (v.Length - 1) & " alleles, not " & 2 * NumLoci)
            Dim g(NumLoci - 1, 1) As String
            For locus As Integer = 0 To NumLoci - 1
                g(locus, 0) = v(1 + 2 * locus) : g(locus, 1) = v(2 + 2 * locus)
            Next
            IDs.Add(v(0)) : Geno.Add(g)
        Next
    End Sub

    ' The identity-by-state configuration (0 to 8) of two typed genotypes.
    Private Function Config(ByVal a As String, ByVal b As String, ByVal c As String, ByVal d As String) As Integer
        Dim hom1 As Boolean = a = b, hom2 As Boolean = c = d
        If hom1 AndAlso hom2 Then Return If(a = c, 0, 1)
        If hom1 Then Return If(c = a OrElse d = a, 2, 3)
        If hom2 Then Return If(a = c OrElse b = c, 4, 5)
        Dim common As Integer = If(a = c OrElse a = d, 1, 0) + If(b = c OrElse b = d, 1, 0)
        Return If(common = 2, 6, If(common = 1, 7, 8))
    End Function

    Private Function Typed(ByVal g As String(,), ByVal locus As Integer) As Boolean
        Return g(locus, 0) <> "0" AndAlso g(locus, 1) <> "0"
    End Function

    ' Delta1 to Delta9 and r of a pair over the given loci.
    Private Function PairFigures(ByVal i As Integer, ByVal j As Integer, ByVal loci() As Integer) As Double()
        Dim p(9) As Double, n As Integer = 0
        For Each locus As Integer In loci
            If Typed(Geno(i), locus) AndAlso Typed(Geno(j), locus) Then
                p(Config(Geno(i)(locus, 0), Geno(i)(locus, 1), Geno(j)(locus, 0), Geno(j)(locus, 1))) += 1
                n += 1
            End If
        Next
        If n > 0 Then
            For k As Integer = 0 To 8
                p(k) /= n
            Next
        End If
        p(9) = p(0) + p(6) + (p(2) + p(4) + p(7)) / 2
        Return p
    End Function

    Private Function Inbreeding(ByVal i As Integer, ByVal loci() As Integer) As Double
        Dim sum As Double = 0, n As Integer = 0
        For Each locus As Integer In loci
            If Not Typed(Geno(i), locus) Then Continue For
            Dim s2 As Double = AlleleFreqs(locus).Sum(Function(x) x * x)
            If s2 >= 1 Then Continue For
            sum += (If(Geno(i)(locus, 0) = Geno(i)(locus, 1), 1, 0) - s2) / (1 - s2)
            n += 1
        Next
        Return If(n > 0, sum / n, 0)
    End Function

    ' Each figure's 2.5% and 97.5% order statistics over loci drawn with replacement.
    Private Function Bounds(ByVal figures As Func(Of Integer(), Double()), ByVal count As Integer) As Double(,)
        Dim samples(count - 1)() As Double
        For k As Integer = 0 To count - 1
            samples(k) = New Double(Boots - 1) {}
        Next
        For b As Integer = 0 To Boots - 1
            Dim loci(NumLoci - 1) As Integer
            For l As Integer = 0 To NumLoci - 1
                loci(l) = Rnd.Next(NumLoci)
            Next
            Dim v() As Double = figures(loci)
            For k As Integer = 0 To count - 1
                samples(k)(b) = v(k)
            Next
        Next
        Dim result(count - 1, 1) As Double
        For k As Integer = 0 To count - 1
            Array.Sort(samples(k))
            result(k, 0) = samples(k)(CInt(Math.Floor(0.025 * (Boots - 1))))
            result(k, 1) = samples(k)(CInt(Math.Ceiling(0.975 * (Boots - 1))))
        Next
        Return result
    End Function

    Private Function Chosen(ByVal m As Integer, ByVal x As Double) As String
        Return F(If(RMethod(m) = 0, 0, x))
    End Function

    Private Sub Run()
        If Not File.Exists("Parameters.txt") Then Throw New Exception("Parameters.txt not found in " & Directory.GetCurrentDirectory)
        For Each l As String In File.ReadAllLines("Parameters.txt")
            Dim v() As String = Fields(l)
            If v.Length > 1 Then Par(v(0)) = v.Skip(1).ToArray
        Next
        NumLoci = Int("NumLoci", 0) : Boots = Int("BootsSamples", 0) : ConstrainF = Int("ConstrainF", 1)
        Simulate = Int("SimulateGenotype", 0) = 1 : AllDyads = Int("AllDyads", 1) = 1
        If Par.ContainsKey("RMethod") Then
            For m As Integer = 0 To Math.Min(6, Par("RMethod").Length - 1)
                RMethod(m) = CInt(Val(Par("RMethod")(m)))
            Next
        End If
        If Simulate Then
            Simulate_Genotypes()
            If File.Exists("FrequencyData.txt") Then AlleleNames.Clear() : AlleleFreqs.Clear() : ReadFrequencies("FrequencyData.txt")
        Else
            ReadFrequencies("FrequencyData.txt")
            If NumLoci = 0 Then NumLoci = AlleleNames.Count
            ReadGenotypes()
        End If
        If AlleleFreqs.Count < NumLoci Then Throw New Exception("FrequencyData.txt holds " & AlleleFreqs.Count & " loci, not " & NumLoci)
        NumInd = IDs.Count
        If NumInd < 2 Then Throw New Exception("fewer than two individuals")

        Dim pairs As New List(Of Integer())
        If AllDyads Then
            For i As Integer = 0 To NumInd - 1
                For j As Integer = i + 1 To NumInd - 1
                    pairs.Add({i, j})
                Next
            Next
        Else
            For Each l As String In File.ReadAllLines("Dyads.txt")
                Dim v() As String = Fields(l)
                If v.Length = 0 Then Continue For
                Dim i As Integer = IDs.IndexOf(v(0)), j As Integer = If(v.Length > 1, IDs.IndexOf(v(1)), -1)
                If i < 0 OrElse j < 0 Then Throw New Exception("Dyads.txt: unknown individual in line " & l)
                pairs.Add({i, j})
            Next
        End If

        Dim all(NumLoci - 1) As Integer
        For l As Integer = 0 To NumLoci - 1
            all(l) = l
        Next
        Dim d19 As Boolean = RMethod(0) <> 0 OrElse RMethod(6) <> 0
        Dim ci As Boolean = Boots > 0
        Dim names() As String = {"RelatednessEstimates.txt", "RelatednessCI95.Txt", "Delta7Estimates.txt", "Delta7CI95.txt", "Delta8Estimates.txt", "Delta8CI95.txt", "Delta7Delta8Estimates.txt", "Delta19Estimates.Txt", "Delta19CI95.Txt"}
        Dim w(names.Length - 1) As StreamWriter
        For k As Integer = 0 To names.Length - 1
            If File.Exists(names(k)) Then File.Delete(names(k))
            If (k = 1 OrElse k = 3 OrElse k = 5 OrElse k = 8) AndAlso Not ci Then Continue For
            If k >= 7 AndAlso Not d19 Then Continue For
            w(k) = New StreamWriter(names(k))
        Next
        Dim deltaMethods() As Integer = {0, 1, 3, 6}
        Dim total As Integer = pairs.Count, stepSize As Integer = Math.Max(1, total \ 100)
        For n As Integer = 0 To total - 1
            Dim i As Integer = pairs(n)(0), j As Integer = pairs(n)(1)
            Dim head As String = (n + 1).ToString & "," & IDs(i) & "," & IDs(j) & "," & Left(IDs(i), 2) & Left(IDs(j), 2)
            Dim p() As Double = PairFigures(i, j, all)
            Dim b(,) As Double = If(ci, Bounds(Function(loci) PairFigures(i, j, loci), 10), Nothing)
            ' Truth: the relationship's Deltas for the two members of a simulated dyad, else 0.
            Dim t(8) As Double, realized As Double = 0
            If Simulate AndAlso Family(i) = Family(j) Then t = TrueDelta(i) : realized = RealizedR(i)
            Dim trueR As Double = t(0) + t(6) + (t(2) + t(4) + t(7)) / 2
            Dim line As New Text.StringBuilder(head)
            For m As Integer = 0 To 6
                line.Append("," & Chosen(m, p(9)))
            Next
            If Simulate Then line.Append("," & F(trueR) & "," & F(realized))
            w(0).WriteLine(line.ToString)
            If ci Then
                line = New Text.StringBuilder(head)
                For m As Integer = 0 To 6
                    line.Append("," & Chosen(m, b(9, 0)) & "," & Chosen(m, b(9, 1)))
                Next
                If Simulate Then line.Append("," & F(trueR))
                w(1).WriteLine(line.ToString)
            End If
            For Each k As Integer In {6, 7}      ' Delta7 (index 6) and Delta8 (index 7)
                Dim est As New Text.StringBuilder(head), cis As New Text.StringBuilder(head)
                For Each m As Integer In deltaMethods
                    est.Append("," & Chosen(m, p(k)))
                    If ci Then cis.Append("," & Chosen(m, b(k, 0)) & "," & Chosen(m, b(k, 1)))
                Next
                If Simulate Then est.Append("," & F(t(k))) : cis.Append("," & F(t(k)))
                w(If(k = 6, 2, 4)).WriteLine(est.ToString)
                If ci Then w(If(k = 6, 3, 5)).WriteLine(cis.ToString)
            Next
            line = New Text.StringBuilder(head)
            For Each m As Integer In deltaMethods
                line.Append("," & Chosen(m, p(6)) & "," & Chosen(m, p(7)))
            Next
            If Simulate Then line.Append("," & F(t(6)) & "," & F(t(7)))
            w(6).WriteLine(line.ToString)
            If d19 Then
                line = New Text.StringBuilder(head)
                Dim cis As New Text.StringBuilder(head)
                For Each m As Integer In {0, 6}
                    For k As Integer = 0 To 8
                        line.Append("," & Chosen(m, p(k)))
                        If ci Then cis.Append("," & Chosen(m, b(k, 0)) & "," & Chosen(m, b(k, 1)))
                    Next
                Next
                w(7).WriteLine(line.ToString)
                If ci Then w(8).WriteLine(cis.ToString)
            End If
            If (n + 1) Mod stepSize = 0 OrElse n = total - 1 Then Console.WriteLine("Progress " & (n + 1) & " " & total)
        Next
        For Each sw As StreamWriter In w
            If sw IsNot Nothing Then sw.Close()
        Next

        ' Inbreeding: Ritland, LynchRd, then TrioML and DyadML when inbreeding is accounted for.
        Dim fMethods() As Integer = If(ConstrainF = 0, New Integer() {4, 3, 0, 6}, New Integer() {4, 3})
        Using fe As New StreamWriter("InbreedingEstimates.txt"), fc As StreamWriter = If(ci, New StreamWriter("InbreedingCI95.txt"), Nothing)
            If Not ci AndAlso File.Exists("InbreedingCI95.txt") Then File.Delete("InbreedingCI95.txt")
            For i As Integer = 0 To NumInd - 1
                Dim fi As Double = Inbreeding(i, all), ii As Integer = i
                Dim b(,) As Double = If(ci, Bounds(Function(loci) New Double() {Inbreeding(ii, loci)}, 1), Nothing)
                Dim est As New Text.StringBuilder(IDs(i)), cis As New Text.StringBuilder(IDs(i))
                For Each m As Integer In fMethods
                    est.Append("," & Chosen(m, fi))
                    If ci Then cis.Append("," & Chosen(m, b(0, 0)) & "," & Chosen(m, b(0, 1)))
                Next
                If Simulate Then
                    Dim t() As Double = TrueDelta(i)
                    Dim trueF As Double = t(0) + t(1) + If(i Mod 2 = 0, t(2) + t(3), t(4) + t(5))
                    est.Append("," & F(trueF)) : cis.Append("," & F(trueF))
                End If
                fe.WriteLine(est.ToString)
                If ci Then fc.WriteLine(cis.ToString)
            Next
        End Using
    End Sub

End Module
