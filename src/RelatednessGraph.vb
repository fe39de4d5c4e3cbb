' Draws a heat map of pairwise relatedness estimates for a square window of individuals, using
' ChartDirector. createChart checks the three text boxes (start on X, start on Y, window size) and
' reads one estimator column from RelatednessEstimates.Txt into a matrix. It then flattens the
' matrix into the shared dataZ, key and ZIdx arrays, sets the colour range zMin..zMax, sorts the
' values and calls showGraph. showGraph checks the boxes again, sizes the chart from the zoom
' track bar and draws each run of same-coloured cells as one scatter layer of squares. Redraw,
' save and copy depend on MyEstimator and HeatChart, which earlier calls set.
Imports ChartDirector

Public Class RelatednessGraph
    ''' <summary>
    ''' Last chart built by showGraph; set to Nothing when drawing runs out of memory, which
    ''' Button1_Click checks before saving.
    ''' </summary>
    Dim HeatChart As XYChart
    Dim xCount, yCount As Integer ' Number of individuals on x and y axis
    ''' <summary>
    ''' ZIdx holds, for each flattened cell, the individual number on the X axis (column 0) and on
    ''' the Y axis (column 1); key is the permutation that Array.Sort carries along with dataZ, so
    ''' key(i) gives the ZIdx row of the i-th smallest value.
    ''' </summary>
    Dim ZIdx(,) As UInt16, key() As Integer
    ''' <summary>
    ''' dataZ holds the cell values, sorted ascending once createChart finishes; zMin and zMax span
    ''' only the cells that pair two different individuals.
    ''' </summary>
    Dim dataZ() As Double, zMin As Double, zMax As Double
    ''' <summary>
    ''' Estimator chosen on the last createChart call, kept so the redraw button can repeat it.
    ''' </summary>
    Dim MyEstimator As Integer
    Sub New()

        Chart.setLicenseCode("YOUR-CHARTDIRECTOR-LICENSE-CODE")
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Defaults to a window starting at individual 1 on both axes, at most 2000 individuals wide.
    ''' </summary>
    Private Sub RelatednessGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = 1
        TextBox2.Text = 1
        TextBox3.Text = Math.Min(2000, NumIndividuals)
        Me.MdiParent = Form1
    End Sub

    ''' <summary>
    ''' Builds the data for one estimator and then draws it; on any validation, memory or file error
    ''' it shows a message and returns before showGraph runs.
    ''' </summary>
    Public Sub createChart(ByVal estimator As Integer)
        Dim errMsg As String = ""
        checkTxtBx(errMsg)
        If errMsg.Length > 0 Then
            MsgBox(errMsg)
            Return
        End If

        MyEstimator = estimator
        xCount = CInt(TextBox3.Text)
        yCount = xCount
        Dim xStartEnd(1), yStartEnd(1) As Integer
        Dim xIsY As Boolean
        ' The file stores each pair only once, with the lower-numbered individual first, so the
        ' axis with the lower start is used as the row range. When TextBox2 is lower, the row and
        ' column ranges swap and the matrix writes below are transposed, so the first matrix index
        ' always stays the TextBox1 individual.
        xIsY = CInt(TextBox1.Text) <= CInt(TextBox2.Text)
        If xIsY Then
            xStartEnd(0) = CInt(TextBox1.Text)
            xStartEnd(1) = Math.Min(xStartEnd(0) + xCount - 1, NumIndividuals)
            yStartEnd(0) = CInt(TextBox2.Text)
            yStartEnd(1) = Math.Min(yStartEnd(0) + yCount - 1, NumIndividuals)
        Else
            'y is individual on x axis, and x is individual on y axis
            yStartEnd(0) = CInt(TextBox1.Text)
            yStartEnd(1) = Math.Min(yStartEnd(0) + xCount - 1, NumIndividuals)
            xStartEnd(0) = CInt(TextBox2.Text)
            xStartEnd(1) = Math.Min(xStartEnd(0) + yCount - 1, NumIndividuals)
        End If
        Dim dataMatrix(1, 1) As Single
        Try
            ReDim dataMatrix(xCount - 1, yCount - 1)
        Catch exp As Exception
            MessageBox.Show("Too many individuals, out of memory!")
            Return
        End Try

        Dim RelFile, strLine As String
        RelFile = ProjectPath & "\RelatednessEstimates.Txt"
        Dim rdr As IO.StreamReader

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Try

            Dim fstr As New System.IO.FileStream(RelFile, IO.FileMode.Open, IO.FileAccess.Read)
            rdr = New System.IO.StreamReader(fstr)
            Dim DlmtrIdx1, DlmtrIdx2, DlmtrCnt, CurrentPosition, Others1, ii As Integer
            Dim ylabel, colidx As Integer
            strLine = ""
            ' Field to read, counted from zero among the comma-separated fields: estimator 1 gives
            ' field 4, the value after the fourth comma.
            DlmtrIdx1 = 3 + estimator
            ' Lines run in pair order (1,2), (1,3) … (1,N), (2,3) …, so every line is read, even
            ' for skipped pairs, to keep the reader in step with xlabel and ylabel.
            For xlabel = 1 To NumIndividuals
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
                Others1 = xlabel - xStartEnd(0)
                For ylabel = xlabel + 1 To NumIndividuals
                    strLine = rdr.ReadLine()
                    If xlabel < xStartEnd(0) Then
                        Continue For
                    End If
                    If (ylabel < yStartEnd(0)) Or (ylabel > yStartEnd(1)) Then
                        Continue For
                    End If
                    ' The appended comma ends the last field, so the IndexOf that finds the end of
                    ' the chosen field also works when it is the final field on the line.
                    strLine = Trim(strLine) & ","
                    colidx = ylabel - yStartEnd(0)
                    DlmtrCnt = 0
                    DlmtrIdx2 = 0
                    For ii = 0 To 999
                        ' Each pass moves past one more comma; CurrentPosition is the start of the
                        ' field after it. With DlmtrIdx1 = 4 the fourth pass lands on the fifth
                        ' field.
                        CurrentPosition = strLine.IndexOf(",", DlmtrIdx2) + 1
                        DlmtrCnt = DlmtrCnt + 1

                        If DlmtrCnt = DlmtrIdx1 Then
                            DlmtrIdx2 = strLine.IndexOf(",", CurrentPosition)
                            If xIsY Then
                                dataMatrix(Others1, colidx) = CSng(strLine.Substring(CurrentPosition, DlmtrIdx2 - CurrentPosition))
                            Else
                                dataMatrix(colidx, Others1) = CSng(strLine.Substring(CurrentPosition, DlmtrIdx2 - CurrentPosition))
                            End If

                            Exit For
                        End If
                        DlmtrIdx2 = CurrentPosition
                    Next

                    ' When the mirrored pair (ylabel, xlabel) also falls inside the window, the
                    ' same value is copied there, because the file has no line for it.
                    If xlabel >= yStartEnd(0) And xlabel <= yStartEnd(1) And ylabel >= xStartEnd(0) And ylabel <= xStartEnd(1) Then
                        If xIsY Then
                            dataMatrix(ylabel - xStartEnd(0), xlabel - yStartEnd(0)) = dataMatrix(Others1, colidx)
                        Else
                            dataMatrix(xlabel - yStartEnd(0), ylabel - xStartEnd(0)) = dataMatrix(colidx, Others1)
                        End If
                    End If
                Next
                ' With equal starts, row Others1 lies on the diagonal; that self-cell is set to 0.
                If xStartEnd(0) = yStartEnd(0) And xlabel >= xStartEnd(0) Then
                    dataMatrix(Others1, Others1) = 0.0
                End If
                ' Rows after the last X individual hold no pair inside the window, so reading
                ' stops here.
                If xlabel = xStartEnd(1) Then
                    Exit For
                End If

            Next
            rdr.Close()

            Application.DoEvents()
            Cursor.Current = Cursors.Default
        Catch exc As Exception
            If rdr IsNot Nothing Then rdr.Close()
            MessageBox.Show(exc.Message)
            Application.DoEvents()
            Cursor.Current = Cursors.Default
            Return
        End Try

        Try
            ' One row per cell: a 100 × 100 window needs 10000 entries in each array.
            ReDim ZIdx(xCount * yCount - 1, 1)
            ReDim key(xCount * yCount - 1)
            ReDim dataZ(xCount * yCount - 1)
        Catch exe As Exception
            MessageBox.Show("Too many individuals, out of memory!")
            Return
        End Try

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Start values that any real estimate replaces on the first comparison.
        zMin = 999999999
        zMax = -999999999
        Dim x, y, index2 As Integer
        index2 = -1
        For x = 0 To xCount - 1
            For y = 0 To yCount - 1
                index2 = index2 + 1
                dataZ(index2) = dataMatrix(x, y)
                key(index2) = index2
                If xIsY Then
                    ' Cell indices are turned back into individual numbers; in the swapped case
                    ' the TextBox1 range is yStartEnd, so column 0 still holds the X-axis
                    ' individual.
                    ZIdx(index2, 0) = x + xStartEnd(0)
                    ZIdx(index2, 1) = y + yStartEnd(0)
                Else
                    ZIdx(index2, 0) = x + yStartEnd(0)
                    ZIdx(index2, 1) = y + xStartEnd(0)
                End If
                ' The cells of an individual with itself are left out of zMin/zMax so the zero
                ' self-cells do not stretch the colour scale.
                If ZIdx(index2, 0) = ZIdx(index2, 1) Then
                    ' Do nothing on a self-cell
                Else
                    If dataZ(index2) < zMin Then
                        zMin = dataZ(index2)
                    End If
                    If dataZ(index2) > zMax Then
                        zMax = dataZ(index2)
                    End If
                End If
            Next
        Next

        ' Sorts ascending and reorders key the same way, so showGraph can walk values from low to
        ' high and still find each cell's individuals.
        Array.Sort(dataZ, key)
        Application.DoEvents()
        Cursor.Current = Cursors.Default

        showGraph(Me.WinChartViewer1)
    End Sub

    ''' <summary>
    ''' Rereads the file with the last estimator, so changed boxes or zoom take effect.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        createChart(MyEstimator)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Put the image in clipboard, once a chart has been drawn
        If Me.WinChartViewer1.Image Is Nothing Then Return
        Clipboard.SetDataObject(Me.WinChartViewer1.Image, True)
    End Sub

    ''' <summary>
    ''' Leaves errMsg empty when all three boxes hold acceptable whole numbers; otherwise it sets a
    ''' message for the first problem found. CInt rounds a decimal string instead of throwing, so
    ''' only text that cannot be parsed gets the "not an integer" message.
    ''' </summary>
    Private Sub checkTxtBx(ByRef errMsg As String)
        Dim strValue As String = TextBox1.Text
        Dim curValue, lastIndivIdx As Integer

        If strValue.Length < 1 Then
            errMsg = "No input for the starting individual on X axis!"
            Return
        End If
        Try
            curValue = CInt(strValue)
            If (curValue < 1) Or (curValue > NumIndividuals) Then
                errMsg = "The starting individual on X axis out of the range [1, " & NumIndividuals & "]!"
                Return
            End If
        Catch ex As Exception
            errMsg = "The input for the starting individual on X axis is not an integer!"
            Return
        End Try

        strValue = TextBox2.Text
        If strValue.Length < 1 Then
            errMsg = "No input for the starting individual on Y axis!"
            Return
        End If
        Try
            curValue = CInt(strValue)
            If (curValue < 1) Or (curValue > NumIndividuals) Then
                errMsg = "The starting individual on Y axis out of the range [1, " & NumIndividuals & "]!"
                Return
            End If
        Catch ex As Exception
            errMsg = "The input for the starting individual on Y axis is not an integer!"
            Return
        End Try

        strValue = TextBox3.Text
        If strValue.Length < 1 Then
            errMsg = "No input for the number of individuals to show!"
            Return
        End If
        Try
            curValue = CInt(strValue)
            If (curValue < 1) Or (curValue > NumIndividuals) Then
                errMsg = "The number of individuals to show out of the range [1, " & NumIndividuals & "]!"
                Return
            End If
        Catch ex As Exception
            errMsg = "The input for the number of individuals to show is not an integer!"
            Return
        End Try

        lastIndivIdx = 0
        ' The window must end inside the population. With 100 individuals, start 95 and size 10,
        ' the last individual would be 104, so X is reported. The X axis is checked first, and
        ' errMsg briefly holds the axis letter.
        If CInt(TextBox1.Text) + CInt(TextBox3.Text) - 1 > NumIndividuals Then
            errMsg = "X"
            lastIndivIdx = CInt(TextBox1.Text)
        ElseIf CInt(TextBox2.Text) + CInt(TextBox3.Text) - 1 > NumIndividuals Then
            errMsg = "Y"
            lastIndivIdx = CInt(TextBox2.Text)
        End If
        If errMsg.Length > 0 Then
            errMsg = "The last individual to show on " & errMsg & " axis, " & lastIndivIdx + CInt(TextBox3.Text) - 1 & ", is greater than the total number of individuals, " & NumIndividuals & "!"
        End If

    End Sub

    ''' <summary>
    ''' Needs the dataZ, key, ZIdx and zMin/zMax that createChart fills; the window comes from the
    ''' text boxes again, so cells outside it are filtered out below.
    ''' </summary>
    Public Sub showGraph(ByVal viewer As WinChartViewer)
        Dim errMsg As String = ""
        checkTxtBx(errMsg)
        If errMsg.Length > 0 Then
            MsgBox(errMsg)
            Return
        End If

        Dim xStartEnd(1), yStartEnd(1) As Integer


        Cursor.Current = Cursors.WaitCursor

        xCount = CInt(TextBox3.Text)
        yCount = xCount
        xStartEnd(0) = CInt(TextBox1.Text)
        xStartEnd(1) = xStartEnd(0) + xCount - 1
        yStartEnd(0) = CInt(TextBox2.Text)
        yStartEnd(1) = yStartEnd(0) + yCount - 1
        Dim scale_factor As Double
        ' Cell size in pixels shrinks slowly as the window grows. A track bar at 10 and 100
        ' individuals gives 10 × (0.25 + 0.1) = 3.5.
        scale_factor = TrackBar1.Value * (0.25 + (1.0 / xCount) ^ 0.5)
        ' A window of 4 at track bar 1 would be 3 pixels wide, so the cell grows to 50 / 4 = 12.5
        ' pixels.
        If xCount * scale_factor < 50 Then
            scale_factor = 50.0 / xCount
        End If
        ' 50 pixel is the minimum size for this column or row
        HeatChart = New XYChart(xCount * scale_factor + 180, yCount * scale_factor + 70)
        ' The extra width and height leave room for axis labels and for the colour legend placed
        ' right of the plot area.
        HeatChart.setPlotArea(50, 30, xCount * scale_factor, yCount * scale_factor, -1, -1, &HFF000000, &HFF000000, &HFF000000)

        'The increment to the ticks on the two axes
        Dim xyIncr As Integer
        ' Aims for about one tick per 10 pixels; assigning to Integer rounds, so a 3.5-pixel cell
        ' gives 10 / 3.5 ≈ 2.86, a tick every 3 individuals.
        xyIncr = Math.Max(1, 10 / scale_factor)
        HeatChart.xAxis().setLinearScale(xStartEnd(0), xStartEnd(1), xyIncr)
        HeatChart.yAxis().setLinearScale(yStartEnd(0), yStartEnd(1), xyIncr)
        'Set the left/bottom axis margin to half of the cell size so that they align with the
        'heat map rectangle
        HeatChart.xAxis().setMargin(scale_factor / 2, scale_factor - CInt(scale_factor / 2))
        HeatChart.yAxis().setMargin(scale_factor / 2, scale_factor - CInt(scale_factor / 2))

        HeatChart.xAxis().setLabelStyle("Arial Bold")
        HeatChart.yAxis().setLabelStyle("Arial Bold")

        HeatChart.xAxis().setTickDensity(1)
        HeatChart.yAxis().setTickDensity(1)
        HeatChart.xAxis().setLabelStyle("", 8, 0, 90)
        HeatChart.yAxis().setLabelStyle("", 8, 0, 0)




        Dim heatContour As ContourLayer
        ' The contour layer gets no data; it only owns the colour axis shown as the legend.
        heatContour = HeatChart.addContourLayer(Nothing, Nothing, Nothing)
        'Now, add a color axis (the legend) to the right of the plot area.
        Dim zColorAxis As ColorAxis
        zColorAxis = heatContour.setColorAxis(HeatChart.getPlotArea().getRightX() + 30, HeatChart.getPlotArea().getTopY(), 7, HeatChart.getPlotArea().getHeight(), 6)

        ' A five-colour gradient spread over zMin..zMax with labels at every tenth of the range.
        zColorAxis.setColorGradient(True, New Integer() {&HFF, &H8080, &HFF00, &HCCCC00, &HFF0000})
        zColorAxis.setLinearScale(zMin, zMax, (zMax - zMin) * 0.1)
        zColorAxis.setLabelStyle("Arial Bold")

        ' Output the color axis only
        Dim temp As New XYChart(1, 1)
        ' A second colour axis with the same gradient and scale sits on a throwaway 1 × 1 chart.
        ' temp.layout() fixes its scale so getColor can turn each value into the colour the legend
        ' shows.
        zColorAxis = temp.addContourLayer(Nothing, Nothing, Nothing).setColorAxis(HeatChart.getPlotArea().getRightX() + 30, HeatChart.getPlotArea().getTopY(), 7, HeatChart.getPlotArea().getHeight(), 6)
        zColorAxis.setColorGradient(True, New Integer() {&HFF, &H8080, &HFF00, &HCCCC00, &HFF0000})
        zColorAxis.setLinearScale(zMin, zMax, (zMax - zMin) * 0.1)
        temp.layout()


        Dim oldColor As Integer, num As Integer
        num = 0
        Dim ib As Integer

        Const IncrExtra As Integer = 1000

        ib = IncrExtra - 1 ' The index in the array for the last element
        Dim xdata(ib), ydata(ib), extraZ(ib) As Double

        Dim i As Integer


        ' Sorted order puts cells of one colour in consecutive runs. Each run is sent as one
        ' square-symbol scatter layer in that colour, rather than one layer per cell.
        For i = 0 To UBound(dataZ)
            ' Self-pairs and cells outside the current text-box window are not drawn.
            If ZIdx(key(i), 0) = ZIdx(key(i), 1) Then Continue For
            If ZIdx(key(i), 0) < xStartEnd(0) Or ZIdx(key(i), 0) > xStartEnd(1) Then Continue For
            If ZIdx(key(i), 1) < yStartEnd(0) Or ZIdx(key(i), 1) > yStartEnd(1) Then Continue For

            If oldColor <> zColorAxis.getColor(dataZ(i)) Then
                If num > 0 Then
                    ' Trims the buffers to the run length, because the layer takes every element
                    ' of the arrays; an exact fit needs no trim.
                    If num <= UBound(xdata) Then
                        ReDim Preserve xdata(num - 1)
                        ReDim Preserve ydata(num - 1)
                        ReDim Preserve extraZ(num - 1)
                    End If
                    Dim Mylayer1 As ScatterLayer
                    Mylayer1 = HeatChart.addScatterLayer(xdata, ydata, "", Chart.SquareSymbol, scale_factor, oldColor, Chart.SameAsMainColor)
                    Mylayer1.addExtraField(extraZ)

                    num = 0
                End If
                oldColor = zColorAxis.getColor(dataZ(i))

            End If
            ' One more data point to add. Check whether have a enough place to add. If not, increase the data array.
            If num > UBound(xdata) Then
                Try
                    ReDim Preserve xdata(num + IncrExtra - 1)
                    ReDim Preserve ydata(num + IncrExtra - 1)
                    ReDim Preserve extraZ(num + IncrExtra - 1)
                Catch expe As Exception
                    MsgBox("Out of memory! You need to reduce zoom size or/and reduce the number of individuals plotted on both x and y, and then redraw the graph!")
                    Me.HeatChart.removeDynamicLayer()
                    Me.HeatChart = Nothing
                    Return
                End Try

            End If
            xdata(num) = ZIdx(key(i), 0)
            ydata(num) = ZIdx(key(i), 1)
            ' To fix the problem that the color axis disappear when all the values of the elements are identical,
            ' add trivial number to Z to separate them.
            extraZ(num) = dataZ(i) + num * 1.7E-300
            num = num + 1

        Next

        ' Flushes the last run, which the loop only sends when the colour changes.
        If num > 0 Then
            ReDim Preserve xdata(num - 1)
            ReDim Preserve ydata(num - 1)
            ReDim Preserve extraZ(num - 1)
            Dim Mylayer2 As ScatterLayer

            Mylayer2 = HeatChart.addScatterLayer(xdata, ydata, "", Chart.SquareSymbol, scale_factor, oldColor, Chart.SameAsMainColor)
            Mylayer2.addExtraField(extraZ)
        End If

        ' Ticks shift half a unit so they line up with cell edges while labels stay on cell
        ' centres.
        HeatChart.xAxis().setTickOffset(0.5)

        HeatChart.yAxis().setTickOffset(0.5)

        HeatChart.getPlotArea().moveGridBefore(heatContour) ' make grid in front of layer

        Try
            viewer.Chart = HeatChart
        Catch exp As Exception
            MsgBox("Out of memory! You need to reduce zoom size or/and reduce the number of individuals plotted on both x and y, and then redraw the graph!")
            Me.HeatChart.removeDynamicLayer()
            Me.HeatChart = Nothing
            Return
        End Try

        viewer.Visible = True
        ' The hover map has an entry for each cell, so it is only built for windows of at most 200
        ' individuals; the tooltip shows the stored extra value to four decimals.
        If xCount < 201 Then
            viewer.ImageMap = HeatChart.getHTMLImageMap("", "", "title='({x}, {value}) : {field0|4}'")
        End If
        Cursor.Current = Cursors.Default


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' No chart has been drawn, or the out-of-memory path dropped it: there is nothing to save.
        If HeatChart Is Nothing Then Return
        ' The filter offers the image formats; the chart is written to the chosen file name.
        SaveFileDialog1.Filter = "JPeg Image|*.jpg|Bitmap Image|*.bmp|Gif Image|*.gif|PNG Image|*.png|SVG Image|*.svg|PDF Image|*.pdf"
        SaveFileDialog1.Title = "Save an Image File"
        Dim ret As DialogResult = SaveFileDialog1.ShowDialog()

        If ret <> DialogResult.OK Then
            Return
        End If
        HeatChart.makeChart(SaveFileDialog1.FileName)

    End Sub


End Class
