<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecentProjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Project6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartRunningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopRunningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowRunningStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenotypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlleleFrequencyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenotypingErrorRateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalysisParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.SimulatedAlleleFrequencyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimulatedRelatednessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SimulatedMissingErrorRatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatednessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatednessCI95ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ7CI95ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ8EstimatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ8CI95ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FEstimatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FCI95ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ7Δ8EstimatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ19EstimatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Δ19CI95ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatednessPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TriadicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LiLynchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LynchRitlandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RitlandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuellerGoodnightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DyadicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TruthSimulatedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExclusionProbabilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.testToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestGroupDifferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutCoancestryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.RunToolStripMenuItem, Me.ViewDataToolStripMenuItem, Me.ViewResultsToolStripMenuItem, Me.testToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewProjectToolStripMenuItem, Me.OpenProjectToolStripMenuItem, Me.RecentProjectsToolStripMenuItem, Me.CloseProjectToolStripMenuItem, Me.ToolStripSeparator2, Me.OpenFileToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator1, Me.PageSetupToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Image = CType(resources.GetObject("NewProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.NewProjectToolStripMenuItem.Text = "&New Project"
        '
        'OpenProjectToolStripMenuItem
        '
        Me.OpenProjectToolStripMenuItem.Image = CType(resources.GetObject("OpenProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenProjectToolStripMenuItem.Name = "OpenProjectToolStripMenuItem"
        Me.OpenProjectToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.OpenProjectToolStripMenuItem.Text = "&Open Project"
        '
        'RecentProjectsToolStripMenuItem
        '
        Me.RecentProjectsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Project1ToolStripMenuItem, Me.Project2ToolStripMenuItem, Me.Project3ToolStripMenuItem, Me.Project4ToolStripMenuItem, Me.Project5ToolStripMenuItem, Me.Project6ToolStripMenuItem})
        Me.RecentProjectsToolStripMenuItem.Name = "RecentProjectsToolStripMenuItem"
        Me.RecentProjectsToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.RecentProjectsToolStripMenuItem.Text = "&Recent Projects"
        '
        'Project1ToolStripMenuItem
        '
        Me.Project1ToolStripMenuItem.Name = "Project1ToolStripMenuItem"
        Me.Project1ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project1ToolStripMenuItem.Text = "Project 1"
        '
        'Project2ToolStripMenuItem
        '
        Me.Project2ToolStripMenuItem.Name = "Project2ToolStripMenuItem"
        Me.Project2ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project2ToolStripMenuItem.Text = "Project 2"
        '
        'Project3ToolStripMenuItem
        '
        Me.Project3ToolStripMenuItem.Name = "Project3ToolStripMenuItem"
        Me.Project3ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project3ToolStripMenuItem.Text = "Project 3"
        '
        'Project4ToolStripMenuItem
        '
        Me.Project4ToolStripMenuItem.Name = "Project4ToolStripMenuItem"
        Me.Project4ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project4ToolStripMenuItem.Text = "Project 4"
        '
        'Project5ToolStripMenuItem
        '
        Me.Project5ToolStripMenuItem.Name = "Project5ToolStripMenuItem"
        Me.Project5ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project5ToolStripMenuItem.Text = "Project 5"
        '
        'Project6ToolStripMenuItem
        '
        Me.Project6ToolStripMenuItem.Name = "Project6ToolStripMenuItem"
        Me.Project6ToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.Project6ToolStripMenuItem.Text = "Project 6"
        '
        'CloseProjectToolStripMenuItem
        '
        Me.CloseProjectToolStripMenuItem.Name = "CloseProjectToolStripMenuItem"
        Me.CloseProjectToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.CloseProjectToolStripMenuItem.Text = "Close Project"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        Me.OpenFileToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.OpenFileToolStripMenuItem.Text = "Open File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Image = CType(resources.GetObject("PageSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PageSetupToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Silver
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.PageSetupToolStripMenuItem.Text = "Page Set&up"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(182, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(185, 26)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartRunningToolStripMenuItem, Me.StopRunningToolStripMenuItem, Me.ShowRunningStatusToolStripMenuItem})
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Size = New System.Drawing.Size(46, 24)
        Me.RunToolStripMenuItem.Text = "&Run"
        '
        'StartRunningToolStripMenuItem
        '
        Me.StartRunningToolStripMenuItem.Image = CType(resources.GetObject("StartRunningToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StartRunningToolStripMenuItem.Name = "StartRunningToolStripMenuItem"
        Me.StartRunningToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.StartRunningToolStripMenuItem.Text = "&Start Running"
        '
        'StopRunningToolStripMenuItem
        '
        Me.StopRunningToolStripMenuItem.Image = CType(resources.GetObject("StopRunningToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StopRunningToolStripMenuItem.Name = "StopRunningToolStripMenuItem"
        Me.StopRunningToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.StopRunningToolStripMenuItem.Text = "Stop Running"
        '
        'ShowRunningStatusToolStripMenuItem
        '
        Me.ShowRunningStatusToolStripMenuItem.Name = "ShowRunningStatusToolStripMenuItem"
        Me.ShowRunningStatusToolStripMenuItem.Size = New System.Drawing.Size(222, 26)
        Me.ShowRunningStatusToolStripMenuItem.Text = "Show Running Status"
        '
        'ViewDataToolStripMenuItem
        '
        Me.ViewDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenotypeToolStripMenuItem, Me.AlleleFrequencyToolStripMenuItem, Me.GenotypingErrorRateToolStripMenuItem, Me.AnalysisParametersToolStripMenuItem, Me.ToolStripSeparator5, Me.SimulatedAlleleFrequencyToolStripMenuItem, Me.SimulatedRelatednessToolStripMenuItem, Me.SimulatedMissingErrorRatesToolStripMenuItem})
        Me.ViewDataToolStripMenuItem.Name = "ViewDataToolStripMenuItem"
        Me.ViewDataToolStripMenuItem.Size = New System.Drawing.Size(89, 24)
        Me.ViewDataToolStripMenuItem.Text = "&View Data"
        '
        'GenotypeToolStripMenuItem
        '
        Me.GenotypeToolStripMenuItem.Name = "GenotypeToolStripMenuItem"
        Me.GenotypeToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.GenotypeToolStripMenuItem.Text = "Genotype"
        '
        'AlleleFrequencyToolStripMenuItem
        '
        Me.AlleleFrequencyToolStripMenuItem.Name = "AlleleFrequencyToolStripMenuItem"
        Me.AlleleFrequencyToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.AlleleFrequencyToolStripMenuItem.Text = "Allele Frequency"
        '
        'GenotypingErrorRateToolStripMenuItem
        '
        Me.GenotypingErrorRateToolStripMenuItem.Name = "GenotypingErrorRateToolStripMenuItem"
        Me.GenotypingErrorRateToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.GenotypingErrorRateToolStripMenuItem.Text = "Genotyping Error Rate"
        '
        'AnalysisParametersToolStripMenuItem
        '
        Me.AnalysisParametersToolStripMenuItem.Name = "AnalysisParametersToolStripMenuItem"
        Me.AnalysisParametersToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.AnalysisParametersToolStripMenuItem.Text = "Analysis Parameters"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(276, 6)
        '
        'SimulatedAlleleFrequencyToolStripMenuItem
        '
        Me.SimulatedAlleleFrequencyToolStripMenuItem.Name = "SimulatedAlleleFrequencyToolStripMenuItem"
        Me.SimulatedAlleleFrequencyToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.SimulatedAlleleFrequencyToolStripMenuItem.Text = "Simulated Allele Frequency"
        '
        'SimulatedRelatednessToolStripMenuItem
        '
        Me.SimulatedRelatednessToolStripMenuItem.Name = "SimulatedRelatednessToolStripMenuItem"
        Me.SimulatedRelatednessToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.SimulatedRelatednessToolStripMenuItem.Text = "Simulated Relatedness"
        '
        'SimulatedMissingErrorRatesToolStripMenuItem
        '
        Me.SimulatedMissingErrorRatesToolStripMenuItem.Name = "SimulatedMissingErrorRatesToolStripMenuItem"
        Me.SimulatedMissingErrorRatesToolStripMenuItem.Size = New System.Drawing.Size(279, 26)
        Me.SimulatedMissingErrorRatesToolStripMenuItem.Text = "Simulated Missing/Error rates"
        '
        'ViewResultsToolStripMenuItem
        '
        Me.ViewResultsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RelatednessToolStripMenuItem, Me.RelatednessCI95ToolStripMenuItem, Me.Δ7ToolStripMenuItem, Me.Δ7CI95ToolStripMenuItem, Me.Δ8EstimatesToolStripMenuItem, Me.Δ8CI95ToolStripMenuItem, Me.FEstimatesToolStripMenuItem, Me.FCI95ToolStripMenuItem, Me.Δ7Δ8EstimatesToolStripMenuItem, Me.Δ19EstimatesToolStripMenuItem, Me.Δ19CI95ToolStripMenuItem, Me.RelatednessPlotToolStripMenuItem, Me.ToolStripSeparator3, Me.ExclusionProbabilityToolStripMenuItem})
        Me.ViewResultsToolStripMenuItem.Name = "ViewResultsToolStripMenuItem"
        Me.ViewResultsToolStripMenuItem.Size = New System.Drawing.Size(103, 24)
        Me.ViewResultsToolStripMenuItem.Text = "Vie&w Results"
        '
        'RelatednessToolStripMenuItem
        '
        Me.RelatednessToolStripMenuItem.Name = "RelatednessToolStripMenuItem"
        Me.RelatednessToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.RelatednessToolStripMenuItem.Text = "Relatedness (Estimates)"
        '
        'RelatednessCI95ToolStripMenuItem
        '
        Me.RelatednessCI95ToolStripMenuItem.Name = "RelatednessCI95ToolStripMenuItem"
        Me.RelatednessCI95ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.RelatednessCI95ToolStripMenuItem.Text = "Relatedness (CI95)"
        '
        'Δ7ToolStripMenuItem
        '
        Me.Δ7ToolStripMenuItem.Name = "Δ7ToolStripMenuItem"
        Me.Δ7ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ7ToolStripMenuItem.Text = "Δ7 (Estimates)"
        '
        'Δ7CI95ToolStripMenuItem
        '
        Me.Δ7CI95ToolStripMenuItem.Name = "Δ7CI95ToolStripMenuItem"
        Me.Δ7CI95ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ7CI95ToolStripMenuItem.Text = "Δ7 (CI95)"
        '
        'Δ8EstimatesToolStripMenuItem
        '
        Me.Δ8EstimatesToolStripMenuItem.Name = "Δ8EstimatesToolStripMenuItem"
        Me.Δ8EstimatesToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ8EstimatesToolStripMenuItem.Text = "Δ8 (Estimates)"
        '
        'Δ8CI95ToolStripMenuItem
        '
        Me.Δ8CI95ToolStripMenuItem.Name = "Δ8CI95ToolStripMenuItem"
        Me.Δ8CI95ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ8CI95ToolStripMenuItem.Text = "Δ8 (CI95)"
        '
        'FEstimatesToolStripMenuItem
        '
        Me.FEstimatesToolStripMenuItem.Name = "FEstimatesToolStripMenuItem"
        Me.FEstimatesToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.FEstimatesToolStripMenuItem.Text = "F (Estimates)"
        '
        'FCI95ToolStripMenuItem
        '
        Me.FCI95ToolStripMenuItem.Name = "FCI95ToolStripMenuItem"
        Me.FCI95ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.FCI95ToolStripMenuItem.Text = "F (CI95)"
        '
        'Δ7Δ8EstimatesToolStripMenuItem
        '
        Me.Δ7Δ8EstimatesToolStripMenuItem.Name = "Δ7Δ8EstimatesToolStripMenuItem"
        Me.Δ7Δ8EstimatesToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ7Δ8EstimatesToolStripMenuItem.Text = "Δ7Δ8 (Estimates)"
        '
        'Δ19EstimatesToolStripMenuItem
        '
        Me.Δ19EstimatesToolStripMenuItem.Name = "Δ19EstimatesToolStripMenuItem"
        Me.Δ19EstimatesToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ19EstimatesToolStripMenuItem.Text = "Δ1-Δ9 (Estimates)"
        '
        'Δ19CI95ToolStripMenuItem
        '
        Me.Δ19CI95ToolStripMenuItem.Name = "Δ19CI95ToolStripMenuItem"
        Me.Δ19CI95ToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.Δ19CI95ToolStripMenuItem.Text = "Δ1-Δ9 (CI95)"
        '
        'RelatednessPlotToolStripMenuItem
        '
        Me.RelatednessPlotToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TriadicToolStripMenuItem, Me.WangToolStripMenuItem, Me.LiLynchToolStripMenuItem, Me.LynchRitlandToolStripMenuItem, Me.RitlandToolStripMenuItem, Me.QuellerGoodnightToolStripMenuItem, Me.DyadicToolStripMenuItem, Me.TruthSimulatedToolStripMenuItem})
        Me.RelatednessPlotToolStripMenuItem.Name = "RelatednessPlotToolStripMenuItem"
        Me.RelatednessPlotToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.RelatednessPlotToolStripMenuItem.Text = "RelatednessPlot"
        '
        'TriadicToolStripMenuItem
        '
        Me.TriadicToolStripMenuItem.Name = "TriadicToolStripMenuItem"
        Me.TriadicToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.TriadicToolStripMenuItem.Text = "Triadic"
        '
        'WangToolStripMenuItem
        '
        Me.WangToolStripMenuItem.Name = "WangToolStripMenuItem"
        Me.WangToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.WangToolStripMenuItem.Text = "Wang"
        '
        'LiLynchToolStripMenuItem
        '
        Me.LiLynchToolStripMenuItem.Name = "LiLynchToolStripMenuItem"
        Me.LiLynchToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.LiLynchToolStripMenuItem.Text = "LiLynch"
        '
        'LynchRitlandToolStripMenuItem
        '
        Me.LynchRitlandToolStripMenuItem.Name = "LynchRitlandToolStripMenuItem"
        Me.LynchRitlandToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.LynchRitlandToolStripMenuItem.Text = "LynchRitland"
        '
        'RitlandToolStripMenuItem
        '
        Me.RitlandToolStripMenuItem.Name = "RitlandToolStripMenuItem"
        Me.RitlandToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.RitlandToolStripMenuItem.Text = "Ritland"
        '
        'QuellerGoodnightToolStripMenuItem
        '
        Me.QuellerGoodnightToolStripMenuItem.Name = "QuellerGoodnightToolStripMenuItem"
        Me.QuellerGoodnightToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.QuellerGoodnightToolStripMenuItem.Text = "QuellerGoodnight"
        '
        'DyadicToolStripMenuItem
        '
        Me.DyadicToolStripMenuItem.Name = "DyadicToolStripMenuItem"
        Me.DyadicToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.DyadicToolStripMenuItem.Text = "Dryadic"
        '
        'TruthSimulatedToolStripMenuItem
        '
        Me.TruthSimulatedToolStripMenuItem.Name = "TruthSimulatedToolStripMenuItem"
        Me.TruthSimulatedToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.TruthSimulatedToolStripMenuItem.Text = "Truth(Simulated)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(237, 6)
        '
        'ExclusionProbabilityToolStripMenuItem
        '
        Me.ExclusionProbabilityToolStripMenuItem.Name = "ExclusionProbabilityToolStripMenuItem"
        Me.ExclusionProbabilityToolStripMenuItem.Size = New System.Drawing.Size(240, 26)
        Me.ExclusionProbabilityToolStripMenuItem.Text = "Exclusion Probability"
        '
        'testToolStripMenuItem
        '
        Me.testToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestGroupDifferenceToolStripMenuItem})
        Me.testToolStripMenuItem.Name = "testToolStripMenuItem"
        Me.testToolStripMenuItem.Size = New System.Drawing.Size(47, 24)
        Me.testToolStripMenuItem.Text = "&Test"
        '
        'TestGroupDifferenceToolStripMenuItem
        '
        Me.TestGroupDifferenceToolStripMenuItem.Name = "TestGroupDifferenceToolStripMenuItem"
        Me.TestGroupDifferenceToolStripMenuItem.Size = New System.Drawing.Size(228, 26)
        Me.TestGroupDifferenceToolStripMenuItem.Text = "Test Group Difference"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(47, 24)
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.EditToolStripMenuItem.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(120, 26)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(120, 26)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(120, 26)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(120, 26)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutCoancestryToolStripMenuItem, Me.GuideToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutCoancestryToolStripMenuItem
        '
        Me.AboutCoancestryToolStripMenuItem.Name = "AboutCoancestryToolStripMenuItem"
        Me.AboutCoancestryToolStripMenuItem.Size = New System.Drawing.Size(201, 26)
        Me.AboutCoancestryToolStripMenuItem.Text = "About Coancestry"
        '
        'GuideToolStripMenuItem
        '
        Me.GuideToolStripMenuItem.Name = "GuideToolStripMenuItem"
        Me.GuideToolStripMenuItem.Size = New System.Drawing.Size(201, 26)
        Me.GuideToolStripMenuItem.Text = "Guide"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.HelpToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 27)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.NewToolStripButton.Text = "&New"
        Me.NewToolStripButton.ToolTipText = "Open a New Project"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.ToolTipText = "Open an Existing Project"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Enabled = False
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Enabled = False
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.PrintToolStripButton.Text = "&Print"
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutToolStripButton.Enabled = False
        Me.CutToolStripButton.Image = CType(resources.GetObject("CutToolStripButton.Image"), System.Drawing.Image)
        Me.CutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripButton.Name = "CutToolStripButton"
        Me.CutToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.CutToolStripButton.Text = "C&ut"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Enabled = False
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.CopyToolStripButton.Text = "&Copy"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteToolStripButton.Enabled = False
        Me.PasteToolStripButton.Image = CType(resources.GetObject("PasteToolStripButton.Image"), System.Drawing.Image)
        Me.PasteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        Me.PasteToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.PasteToolStripButton.Text = "&Paste"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(24, 24)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowPrintToFile = False
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.ShowHelp = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Select the folder of an existing project"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Title = "Save File as"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Text files(*.txt)|*.txt|All files(*,*)|*.*"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = "Coancestry"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Coancestry"
        Me.NotifyIcon1.Visible = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 669)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "Coancestry"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentProjectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Project6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PageSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartRunningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRunningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowRunningStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenotypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleleFrequencyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenotypingErrorRateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatednessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatednessCI95ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ7CI95ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ8EstimatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Δ8CI95ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FEstimatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FCI95ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents testToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
