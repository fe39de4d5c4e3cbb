' Stand-in for the DPlot plotting library. DPlot is a separate plotting program that cannot be had
' here, so each call writes to standard output what the plot would show: the title, the axis
' labels, every curve with its points, and the command string.
Imports System.Runtime.CompilerServices

Public Module Module1

    Private PlotShown As Boolean

    Public Class DPLOT
        Public Version, DataFormat, MaxCurves, MaxPoints, NumCurves, ScaleCode As Integer
        Public LegendX, LegendY As Single
        Public NP(), LineType(), SymbolType() As Integer
        Public Title1, Title2, Title3, XAxis, YAxis As String

        Public Sub Initialize()
            Version = 3 : DataFormat = 0 : MaxCurves = 1 : MaxPoints = 0 : NumCurves = 1 : ScaleCode = 1
            LegendX = 0 : LegendY = 0
            ReDim NP(99), LineType(99), SymbolType(99)
            Title1 = "" : Title2 = "" : Title3 = "" : XAxis = "" : YAxis = ""
        End Sub
    End Class

    ' x and y are the first elements of the callers' arrays; the rest follow them in memory.
    Public Function DPlot_Plot8(ByVal p As DPLOT, ByRef x As Double, ByRef y As Double, ByVal cmds As String) As Integer
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim n As Integer = Math.Max(1, p.NumCurves)
        Console.WriteLine("DPlot: " & p.Title1 & If(String.IsNullOrEmpty(p.Title2), "", " / " & p.Title2))
        Console.WriteLine("X axis: " & p.XAxis)
        Console.WriteLine("Y axis: " & p.YAxis)
        Dim offset As Integer = 0
        For c As Integer = 0 To n - 1
            Dim count As Integer = If(p.NP(c) > 0, p.NP(c), p.MaxPoints)
            Dim sb As New Text.StringBuilder("Curve " & (c + 1).ToString & " (" & count.ToString & " points):")
            For i As Integer = 0 To count - 1
                Select Case p.DataFormat
                    Case 4, 7
                        Dim k As Integer = 3 * (offset + i)
                        sb.Append(String.Format(inv, " ({0}, {1}, {2})", Unsafe.Add(y, k), Unsafe.Add(y, k + 1), Unsafe.Add(y, k + 2)))
                    Case 2
                        sb.Append(String.Format(inv, " ({0}, {1})", Unsafe.Add(x, i), Unsafe.Add(y, offset + i)))
                    Case Else
                        sb.Append(String.Format(inv, " ({0}, {1})", Unsafe.Add(x, offset + i), Unsafe.Add(y, offset + i)))
                End Select
            Next
            Console.WriteLine(sb.ToString)
            offset += count
        Next
        Console.WriteLine("Commands: " & cmds)
        PlotShown = True
        Return 0
    End Function

    ' Reports 1 in handle while a plot is shown.
    Public Function DPlot_Start(ByVal flag As Integer, ByRef handle As Integer) As Integer
        handle = If(PlotShown, 1, 0)
        Return 0
    End Function

    Public Function DPlot_Command(ByVal docNum As Integer, ByVal cmd As String) As Integer
        Console.WriteLine("DPlot command: " & cmd)
        If cmd.Contains("[FileExit()]") Then PlotShown = False
        Return 0
    End Function

End Module
