' Stand-in for the ChartDirector charting library, which no package registry serves. It keeps only
' the members that the heat map calls and draws the chart with System.Drawing: the plot area, one
' filled square per scatter point in its layer's colour, the axis scales and the colour bar. A
' licence code is never accepted, so every chart carries the word "unregistered".
Imports System.Drawing.Imaging

Namespace Global.ChartDirector

    Public Class Chart
        Public Const SquareSymbol As Integer = 1
        Public Const SameAsMainColor As Integer = &HFFFF0002

        ' No licence code is valid for the stand-in.
        Public Shared Function setLicenseCode(ByVal code As String) As Boolean
            ' Always False in this stub, so no code registers, whereas ChartDirector returns True
            ' for a valid licence code.
            Return False
        End Function
    End Class

    Public Class Axis
        Public Low, High, [Step], StartMargin, EndMargin, TickOffset As Double
        Public LabelAngle As Integer
        Public LabelSize As Single = 8

        Public Sub setLinearScale(ByVal lowerLimit As Double, ByVal upperLimit As Double, ByVal majorTickInc As Double)
            Low = lowerLimit : High = upperLimit : [Step] = majorTickInc
        End Sub

        Public Sub setMargin(ByVal startMargin As Double, ByVal endMargin As Double)
            Me.StartMargin = startMargin : Me.EndMargin = endMargin
        End Sub

        ''' <summary>
        ''' Font name and colour are ignored here. Draw also ignores the stored size and angle and
        ''' always uses a horizontal 7-point font, while ChartDirector applies all four.
        ''' </summary>
        Public Sub setLabelStyle(ByVal font As String, Optional ByVal fontSize As Double = 8, Optional ByVal fontColor As Integer = 0, Optional ByVal fontAngle As Double = 0)
            LabelSize = CSng(fontSize) : LabelAngle = CInt(fontAngle)
        End Sub

        ''' <summary>
        ''' Empty in this stub. In ChartDirector it sets major tick spacing for auto-scaled axes,
        ''' while here ticks follow only the setLinearScale step.
        ''' </summary>
        Public Sub setTickDensity(ByVal majorTickSpacing As Integer)
        End Sub

        Public Sub setTickOffset(ByVal offset As Double)
            TickOffset = offset
        End Sub

        ' Pixel position of value v on an axis that runs from p0 to p1.
        Friend Function ToPixel(ByVal v As Double, ByVal p0 As Double, ByVal p1 As Double) As Double
            Dim dir As Integer = Math.Sign(p1 - p0)
            Dim a As Double = p0 + dir * StartMargin, b As Double = p1 - dir * EndMargin
            If High = Low Then Return a
            Return a + (v - Low) / (High - Low) * (b - a)
        End Function

        Friend Iterator Function Ticks() As IEnumerable(Of Double)
            If [Step] <= 0 OrElse High < Low Then Yield Low : Return
            Dim n As Integer = CInt(Math.Floor((High - Low) / [Step] + 0.000001))
            For i As Integer = 0 To n
                Yield Low + i * [Step]
            Next
        End Function
    End Class

    Public Class ColorAxis
        Inherits Axis
        Public X, Y, Length As Integer
        Private Colors() As Integer = {&HFF, &HFF0000}
        Private Smooth As Boolean = True

        Public Sub setColorGradient(ByVal isContinuous As Boolean, ByVal colors() As Integer)
            Smooth = isContinuous : Me.Colors = colors
        End Sub

        ' The gradient's colour (&HRRGGBB) at z, over the linear scale.
        Public Function getColor(ByVal z As Double) As Integer
            Dim t As Double = If(High = Low, 0, (z - Low) / (High - Low))
            t = Math.Max(0, Math.Min(1, t)) * (Colors.Length - 1)
            Dim i As Integer = Math.Min(CInt(Math.Floor(t)), Colors.Length - 2)
            If Not Smooth Then Return Colors(CInt(Math.Round(t)))
            Dim f As Double = t - i, c0 As Integer = Colors(i), c1 As Integer = Colors(i + 1), c As Integer = 0
            For shift As Integer = 0 To 16 Step 8
                Dim a As Integer = (c0 >> shift) And &HFF, b As Integer = (c1 >> shift) And &HFF
                c = c Or (CInt(Math.Round(a + (b - a) * f)) << shift)
            Next
            Return c
        End Function
    End Class

    Public Class ContourLayer
        Friend ColorAxisValue As ColorAxis

        ''' <summary>
        ''' Alignment and orientation are ignored here: the bar is always vertical and 10 pixels
        ''' wide, with labels to its right.
        ''' </summary>
        Public Function setColorAxis(ByVal x As Integer, ByVal y As Integer, ByVal alignment As Integer, ByVal length As Integer, ByVal orientation As Integer) As ColorAxis
            ColorAxisValue = New ColorAxis With {.X = x, .Y = y, .Length = length}
            Return ColorAxisValue
        End Function
    End Class

    Public Class ScatterLayer
        Friend XData(), YData(), ExtraField() As Double
        Friend Size As Double, Color As Integer

        Public Sub addExtraField(ByVal texts() As Double)
            ExtraField = CType(texts.Clone(), Double())
        End Sub
    End Class

    Public Class PlotArea
        Friend Left, Top, Width, Height, BackColor As Integer

        Public Function getRightX() As Integer
            Return Left + Width
        End Function

        Public Function getTopY() As Integer
            Return Top
        End Function

        Public Function getHeight() As Integer
            Return Height
        End Function

        ''' <summary>
        ''' Empty in this stub, which draws no grid lines at all. ChartDirector changes where the
        ''' grid is drawn relative to the given layer.
        ''' </summary>
        Public Sub moveGridBefore(ByVal layer As Object)
        End Sub
    End Class

    Public Class XYChart
        Inherits Chart
        Private ReadOnly W, H As Integer
        Private ReadOnly Area As New PlotArea
        Private ReadOnly XAxisValue As New Axis, YAxisValue As New Axis
        Private ReadOnly Contours As New List(Of ContourLayer)
        Private ReadOnly Layers As New List(Of ScatterLayer)

        Public Sub New(ByVal width As Integer, ByVal height As Integer)
            W = Math.Max(1, width) : H = Math.Max(1, height)
        End Sub

        ''' <summary>
        ''' Only position and size take effect here. Draw fills a fixed light grey whatever bgColor
        ''' is, and the edge and grid colours are ignored.
        ''' </summary>
        Public Function setPlotArea(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, Optional ByVal bgColor As Integer = -1, Optional ByVal altBgColor As Integer = -1, Optional ByVal edgeColor As Integer = -1, Optional ByVal hGridColor As Integer = -1, Optional ByVal vGridColor As Integer = -1) As PlotArea
            Area.Left = x : Area.Top = y : Area.Width = width : Area.Height = height : Area.BackColor = bgColor
            Return Area
        End Function

        Public Function getPlotArea() As PlotArea
            Return Area
        End Function

        Public Function xAxis() As Axis
            Return XAxisValue
        End Function

        Public Function yAxis() As Axis
            Return YAxisValue
        End Function

        ''' <summary>
        ''' The data are ignored in this stub, so no contour or heat map is drawn, unlike
        ''' ChartDirector. Only the colour axis set on the returned layer appears.
        ''' </summary>
        Public Function addContourLayer(ByVal dataX() As Double, ByVal dataY() As Double, ByVal dataZ() As Double) As ContourLayer
            Dim layer As New ContourLayer
            Contours.Add(layer)
            Return layer
        End Function

        ''' <summary>
        ''' name, symbol and edgeColor are ignored in this stub: every point is an unoutlined square
        ''' in fillColor.
        ''' </summary>
        Public Function addScatterLayer(ByVal dataX() As Double, ByVal dataY() As Double, ByVal name As String, ByVal symbol As Integer, ByVal symbolSize As Double, ByVal fillColor As Integer, ByVal edgeColor As Integer) As ScatterLayer
            ' The data are copied, as the caller goes on filling its arrays.
            Dim layer As New ScatterLayer With {.XData = CType(dataX.Clone(), Double()), .YData = CType(dataY.Clone(), Double()), .Size = symbolSize, .Color = fillColor}
            Layers.Add(layer)
            Return layer
        End Function

        ''' <summary>
        ''' Empty in this stub. ChartDirector's layout fixes the axis scales early, while here
        ''' scales come only from setLinearScale and setMargin.
        ''' </summary>
        Public Sub layout()
        End Sub

        ''' <summary>
        ''' Clears every scatter layer, whereas ChartDirector's removeDynamicLayer removes only its
        ''' dynamic drawing layer and keeps the data layers.
        ''' </summary>
        Public Sub removeDynamicLayer()
            Layers.Clear()
        End Sub

        Private Function PointX(ByVal v As Double) As Double
            Return XAxisValue.ToPixel(v, Area.Left, Area.Left + Area.Width)
        End Function

        Private Function PointY(ByVal v As Double) As Double
            Return YAxisValue.ToPixel(v, Area.Top + Area.Height, Area.Top)
        End Function

        ' One area a point, its title made from the format: {x}, {value} (the y value), {field0|d}.
        Public Function getHTMLImageMap(ByVal url As String, ByVal queryFormat As String, ByVal extraAttr As String) As String
            Dim sb As New Text.StringBuilder
            For Each layer As ScatterLayer In Layers
                Dim half As Integer = CInt(Math.Ceiling(layer.Size / 2))
                For i As Integer = 0 To layer.XData.Length - 1
                    Dim px As Integer = CInt(PointX(layer.XData(i))), py As Integer = CInt(PointY(layer.YData(i)))
                    Dim attr As String = extraAttr.Replace("{x}", layer.XData(i).ToString).Replace("{value}", layer.YData(i).ToString)
                    If layer.ExtraField IsNot Nothing Then attr = attr.Replace("{field0|4}", layer.ExtraField(i).ToString("0.0000"))
                    sb.AppendFormat("<area shape=""rect"" coords=""{0},{1},{2},{3}"" {4}>", px - half, py - half, px + half, py + half, attr).AppendLine()
                Next
            Next
            Return sb.ToString
        End Function

        Friend Function Draw() As Bitmap
            Dim bmp As New Bitmap(W, H)
            Using g As Graphics = Graphics.FromImage(bmp), font As New Font(FontFamily.GenericSansSerif, 7)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.WhiteSmoke, Area.Left, Area.Top, Area.Width, Area.Height)
                For Each layer As ScatterLayer In Layers
                    Using b As New SolidBrush(Color.FromArgb(255, Color.FromArgb(layer.Color)))
                        For i As Integer = 0 To layer.XData.Length - 1
                            g.FillRectangle(b, CSng(PointX(layer.XData(i)) - layer.Size / 2), CSng(PointY(layer.YData(i)) - layer.Size / 2), CSng(layer.Size), CSng(layer.Size))
                        Next
                    End Using
                Next
                g.DrawRectangle(Pens.Black, Area.Left, Area.Top, Area.Width, Area.Height)
                ' A label too close to the one before it is left out.
                Dim last As Single = Single.MinValue
                For Each v As Double In XAxisValue.Ticks
                    Dim px As Single = CSng(PointX(v)), size As SizeF = g.MeasureString(v.ToString, font)
                    g.DrawLine(Pens.Black, px, Area.Top + Area.Height, px, Area.Top + Area.Height + 3)
                    If px - size.Width / 2 > last Then g.DrawString(v.ToString, font, Brushes.Black, px - size.Width / 2, Area.Top + Area.Height + 4) : last = px + size.Width / 2
                Next
                last = Single.MaxValue
                For Each v As Double In YAxisValue.Ticks
                    Dim py As Single = CSng(PointY(v)), size As SizeF = g.MeasureString(v.ToString, font)
                    g.DrawLine(Pens.Black, Area.Left - 3, py, Area.Left, py)
                    If py + size.Height / 2 < last Then g.DrawString(v.ToString, font, Brushes.Black, Area.Left - 4 - size.Width, py - size.Height / 2) : last = py - size.Height / 2
                Next
                For Each contour As ContourLayer In Contours
                    Dim ca As ColorAxis = contour.ColorAxisValue
                    If ca Is Nothing OrElse ca.Length <= 0 Then Continue For
                    For i As Integer = 0 To ca.Length - 1
                        Dim z As Double = ca.High - (ca.High - ca.Low) * i / Math.Max(1, ca.Length - 1)
                        Using p As New Pen(Color.FromArgb(255, Color.FromArgb(ca.getColor(z))))
                            g.DrawLine(p, ca.X, ca.Y + i, ca.X + 10, ca.Y + i)
                        End Using
                    Next
                    g.DrawRectangle(Pens.Black, ca.X, ca.Y, 10, ca.Length)
                    last = Single.MaxValue
                    For Each v As Double In ca.Ticks
                        Dim py As Single = CSng(ca.ToPixel(v, ca.Y + ca.Length, ca.Y)), size As SizeF = g.MeasureString(v.ToString("0.###"), font)
                        If py + size.Height / 2 < last Then g.DrawString(v.ToString("0.###"), font, Brushes.Black, ca.X + 13, py - size.Height / 2) : last = py - size.Height / 2
                    Next
                Next
                g.DrawString("unregistered", font, Brushes.Gray, 2, H - 12)
            End Using
            Return bmp
        End Function

        ' Saves the picture in the format of the file's extension (jpg, bmp, gif, png, svg, pdf);
        ' False when the file cannot be written.
        Public Function makeChart(ByVal filename As String) As Boolean
            Try
                Using bmp As Bitmap = Draw(), ms As New IO.MemoryStream
                    Select Case IO.Path.GetExtension(filename).ToLowerInvariant
                        Case ".jpg", ".jpeg" : bmp.Save(filename, ImageFormat.Jpeg)
                        Case ".bmp" : bmp.Save(filename, ImageFormat.Bmp)
                        Case ".gif" : bmp.Save(filename, ImageFormat.Gif)
                        Case ".png" : bmp.Save(filename, ImageFormat.Png)
                        Case ".svg"
                            bmp.Save(ms, ImageFormat.Png)
                            IO.File.WriteAllText(filename, String.Format("<svg xmlns=""http://www.w3.org/2000/svg"" width=""{0}"" height=""{1}""><image width=""{0}"" height=""{1}"" href=""data:image/png;base64,{2}""/></svg>", W, H, Convert.ToBase64String(ms.ToArray)))
                        Case ".pdf"
                            bmp.Save(ms, ImageFormat.Jpeg)
                            WritePdf(filename, ms.ToArray)
                        Case Else : Return False
                    End Select
                End Using
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ' A one-page PDF holding the picture as a JPEG image, one point a pixel.
        Private Sub WritePdf(ByVal filename As String, ByVal jpeg() As Byte)
            Dim content As String = String.Format("q {0} 0 0 {1} 0 0 cm /Im1 Do Q", W, H)
            Dim objs() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Resources << /XObject << /Im1 4 0 R >> >> /Contents 5 0 R >>", W, H),
                String.Format("<< /Type /XObject /Subtype /Image /Width {0} /Height {1} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {2} >>", W, H, jpeg.Length),
                String.Format("<< /Length {0} >>", content.Length)}
            Dim latin As Text.Encoding = Text.Encoding.GetEncoding(28591)
            Using fs As New IO.FileStream(filename, IO.FileMode.Create)
                Dim offsets As New List(Of Long)
                Dim put As Action(Of String) = Sub(t) fs.Write(latin.GetBytes(t), 0, latin.GetByteCount(t))
                put("%PDF-1.4" & vbLf)
                For i As Integer = 0 To objs.Length - 1
                    offsets.Add(fs.Position)
                    put((i + 1).ToString & " 0 obj" & vbLf & objs(i) & vbLf)
                    If i = 3 Then put("stream" & vbLf) : fs.Write(jpeg, 0, jpeg.Length) : put(vbLf & "endstream" & vbLf)
                    If i = 4 Then put("stream" & vbLf & content & vbLf & "endstream" & vbLf)
                    put("endobj" & vbLf)
                Next
                Dim xref As Long = fs.Position
                put("xref" & vbLf & "0 6" & vbLf & "0000000000 65535 f " & vbLf)
                For Each o As Long In offsets
                    put(o.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                put("trailer" & vbLf & "<< /Size 6 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref.ToString & vbLf & "%%EOF")
            End Using
        End Sub
    End Class

    ' A PictureBox that shows the chart it is given.
    Public Class WinChartViewer
        Inherits PictureBox
        Private ChartValue As XYChart
        Public Property ImageMap As String

        Public Property Chart As XYChart
            Get
                Return ChartValue
            End Get
            Set(ByVal value As XYChart)
                ChartValue = value
                Dim old As Image = Image
                Image = If(value Is Nothing, Nothing, value.Draw())
                If old IsNot Nothing Then old.Dispose()
                If Image IsNot Nothing Then Size = Image.Size
            End Set
        End Property
    End Class

End Namespace
