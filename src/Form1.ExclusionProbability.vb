' Computes three exclusion probabilities per locus from allele frequencies and shows them in a
' list view. On first use the click handler reads FrequencyData.txt and builds power sums of each
' locus's frequencies. It then evaluates three closed-form polynomials in those sums and writes
' them, plus a combined row, to ExclusionProb.txt in the project folder. Once that file exists
' this handler reuses it unchanged, so it must be deleted for changed frequencies to take effect.
' Results are shown through Form5 and ResultsInListView.
Imports System.Math
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Exclusion Probability"

    Private Sub ExclusionProbabilityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExclusionProbabilityToolStripMenuItem.Click
        Dim i As Integer, j As Integer, k As Integer, m As Integer
        Form5ListviewIndex = 210
        If Not File.Exists(ProjectPath & "\ExclusionProb.txt") Then
            ' Freq is indexed (allele, locus). A line with more than MaxNumAllele values, or more
            ' than NumLoci frequency lines, throws an index error that lands in the Catch below.
            Dim Freq(MaxNumAllele - 1, NumLoci - 1) As Double
            Dim u(3) As Double
            Dim A(NumLoci - 1) As Integer
            Dim sw As New StreamWriter(ProjectPath & "\ExclusionProb.txt")
            Dim sr As StreamReader = Nothing
            Try
                sr = New StreamReader(ProjectPath & "\FrequencyData.txt")
                Dim ii As Integer = -1
                Dim jj As Integer = -1
                ' Blank lines are ignored. Only the second, fourth and later even-numbered
                ' non-blank lines are parsed as frequency lines, so ii counts loci in file order.
                Do While sr.Peek > -1
                    Dim Ending1() As String = Split(Trim(sr.ReadLine), " ")
                    If Ending1(0) <> "" Then
                        jj = jj + 1
                        If jj Mod 2 = 1 Then ii = ii + 1 Else Continue Do
                        A(ii) = 0
                        For j = 0 To Ending1.Length - 1
                            ' Runs of spaces give empty tokens after Split, and these are skipped.
                            ' A(ii) therefore ends as the number of frequencies actually stored
                            ' for the locus.
                            If Ending1(j) <> "" Then A(ii) += 1 : Freq(A(ii) - 1, ii) = CDbl(Ending1(j))
                        Next j
                    End If
                Loop
                sr.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
                ' The writer is closed before the delete so that no partial file is left to be
                ' taken as a finished cache next time. The reader is closed too, so the
                ' frequency file is not left open.
                If sr IsNot Nothing Then sr.Close()
                sw.Close()
                File.Delete(ProjectPath & "\ExclusionProb.txt")
                Exit Sub
            End Try
            Dim S(8) As Double
            Dim R(3) As Double
            ' R(k) starts at 1 as a running product over all loci. Index 0 of R, u and S is never
            ' used.
            For k = 1 To 3
                R(k) = 1
            Next k
            For i = 0 To NumLoci - 1
                m = A(i)
                ' S(k) is the sum of the k-th powers of the locus's frequencies. For example,
                ' frequencies 0.5 and 0.5 give S(2)=0.5, S(3)=0.25 and S(4)=0.125.
                For k = 2 To 8
                    S(k) = 0
                    For j = 0 To m - 1
                        S(k) = S(k) + Freq(j, i) ^ k
                    Next j
                Next k
                Dim iContPar As Integer
                ' Fixed at 1, so every power of 2, 3 and 4 below has a constant exponent and each
                ' coefficient reduces to a plain number.
                iContPar = 1
                ' Each u(k) depends only on this locus's power sums. u(1) and u(2) use S(2) to
                ' S(6), and u(3) uses up to S(8), which is why S runs to 8.
                u(1) = 1 - 2 ^ (2 - iContPar) * S(2) - (2 + 2 ^ (3 - 2 * iContPar) - 2 ^ (2 - iContPar)) * S(2) ^ 2 + 2 ^ (3 - 2 * iContPar) * (1 + 2 ^ iContPar - 3 ^ iContPar) * S(2) ^ 3 - 2 * (1 - 3 / 2 ^ iContPar) * S(3) - 2 ^ (1 - 2 * iContPar) * (6 + 3 * 2 ^ iContPar - 4 * 3 ^ iContPar) * S(3) ^ 2 + (3 + 2 ^ (3 - 2 * iContPar) - 3 * 2 ^ (1 - iContPar)) * S(4) - 2 ^ (2 - 2 * iContPar) * (9 + 3 * 2 ^ (1 + iContPar) - 7 * 3 ^ iContPar) * S(2) * S(4) + 2 ^ (2 - 2 * iContPar) * (7 + 2 ^ iContPar - 2 * 3 ^ iContPar) * (S(2) * S(3) - S(5)) + 2 ^ (1 - 2 * iContPar) * (20 + 11 * 2 ^ iContPar - 14 * 3 ^ iContPar) * S(6)
                u(2) = 1 - 2 ^ (3 - iContPar) * S(2) + 4 ^ (1 - iContPar) * (6 - 4 ^ iContPar) * S(2) ^ 2 - 2 ^ (3 - 2 * iContPar) * (3 - 3 * 2 ^ iContPar + 3 ^ iContPar) * S(2) ^ 3 + 4 ^ (1 - iContPar) * (6 + 2 ^ iContPar - 4 ^ iContPar) * S(3) - 3 * 2 ^ (3 - 2 * iContPar) * (7 - 2 ^ (2 + iContPar) + 3 ^ (iContPar - 1)) * S(2) * S(3) + 3 * 2 ^ (3 - 2 * iContPar) * (4 - 3 * 2 ^ iContPar + 3 ^ (iContPar - 1) + 4 ^ (iContPar - 1)) * S(3) ^ 2 - 3 * 2 ^ (1 - 2 * iContPar) * (14 - 2 ^ (2 + iContPar) - 4 ^ iContPar) * S(4) + 4 ^ (1 - iContPar) * (45 - 37 * 2 ^ iContPar + 2 ^ (1 + 2 * iContPar) + 7 * 3 ^ iContPar) * S(2) * S(4) + 2 ^ (3 - 2 * iContPar) * (27 - 31 * 2 ^ (iContPar - 1) + 3 ^ iContPar + 4 ^ (iContPar - 1)) * S(5) - 4 ^ (1 - iContPar) * (66 - 51 * 2 ^ iContPar + 7 * 3 ^ iContPar + 15 * 4 ^ (iContPar - 1)) * S(6)
                u(3) = 1 - 2 ^ (5 - 2 * iContPar) * S(2) ^ 2 + 2 ^ (5 - 2 * iContPar) * (2 - 2 ^ iContPar) * S(2) ^ 3 + 2 ^ (3 - iContPar) * (2 - 2 ^ iContPar) * S(2) ^ 4 + 2 ^ (5 - 2 * iContPar) * (3 - 2 ^ iContPar) * S(2) * S(3) + 4 ^ (2 - iContPar) * (2 + 2 ^ iContPar - 4 ^ iContPar) * S(2) ^ 2 * S(3) - 2 ^ (3 - 2 * iContPar) * (3 + 2 ^ (2 * iContPar) - 2 ^ (2 + iContPar)) * S(3) ^ 2 - 4 ^ (3 - iContPar) * (3 - 3 * 2 ^ iContPar + 3 ^ iContPar) * S(2) * S(3) ^ 2 + 4 ^ (2 - iContPar) * S(4) - 3 * 4 ^ (2 - iContPar) * (2 - 2 ^ iContPar) * S(2) * S(4) - 2 ^ (3 - 2 * iContPar) * (24 - 5 * 2 ^ (1 + iContPar) - 4 ^ iContPar) * S(2) ^ 2 * S(4) - 2 ^ (3 - 2 * iContPar) * (26 - 13 * 2 ^ iContPar + 4 * 3 ^ iContPar - 3 * 4 ^ iContPar) * S(3) * S(4) + 2 ^ (2 - 2 * iContPar) * (60 - 47 * 2 ^ iContPar + 5 * 2 ^ (2 * iContPar - 1) + 8 * 3 ^ iContPar) * S(4) ^ 2 - 4 ^ (2 - iContPar) * (3 - 2 ^ iContPar) * S(5) - 2 ^ (7 - 2 * iContPar) * (2 - 2 ^ iContPar) * S(2) * S(5) + 4 ^ (2 - iContPar) * (31 - 31 * 2 ^ iContPar + 3 ^ (2 + iContPar) + 4 ^ iContPar) * S(3) * S(5) + 4 ^ (1 - iContPar) * (1 - 2 ^ (2 + iContPar) + 4 ^ iContPar) * S(6) + 2 ^ (5 - 2 * iContPar) * (20 - 15 * 2 ^ iContPar + 2 * 3 ^ iContPar + 4 ^ iContPar) * S(2) * S(6) + 4 ^ (1 - iContPar) * (114 - 67 * 2 ^ iContPar + 8 * 3 ^ iContPar - 4 ^ iContPar) * S(7) - 4 ^ (1 - iContPar) * (249 - 55 * 2 ^ (2 + iContPar) + 44 * 3 ^ iContPar + 59 * 4 ^ (iContPar - 1)) * S(8)
                ' Each row holds the 1-based locus number and three values in scientific notation,
                ' matching the four list-view columns.
                sw.WriteLine((i + 1).ToString & " " & u(1).ToString("E") & " " & u(2).ToString("E") & " " & u(3).ToString("E"))
                For k = 1 To 3
                    ' Multiplies in the complement of each locus's value. For example, u(1) of 0.2
                    ' and 0.5 at two loci leaves R(1)=0.8×0.5=0.4.
                    R(k) = R(k) * (1 - u(k))
                Next k
            Next i
            ' The final row carries the products of (1 − u(k)) over all loci. Its text first token
            ' is why column 0 is typed String.
            sw.WriteLine("AllLoci-1 " & R(1).ToString("E") & " " & R(2).ToString("E") & " " & R(3).ToString("E"))
            sw.Close()
        End If
        ' If Form5 already shows these results it is only brought forward and not reloaded.
        If Form5.Text = "Exclusion Probability" Then
            Form5.WindowState = FormWindowState.Maximized
            Form5.Activate()
        Else
            ListViewFileName = ProjectPath & "\ExclusionProb.txt"
            Dim ColumnHeader() As String = {"Locus", "PE1(1ParentKnown)", "PE2(0ParentKnown)", "PE3(ParentPair)"}
            Dim ColumnType(ColumnHeader.Length - 1) As String
            ColumnType(0) = "String"
            For i = 1 To ColumnHeader.Length - 1
                ColumnType(i) = "Double"
            Next i
            Form5ListviewIndex = 210
            ResultsInListView("Exclusion Probability", ColumnHeader, ColumnType)
        End If
    End Sub
#End Region
End Class
