Namespace MzRegistryOptimizer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge2 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonLinkLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPanel2 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonPanel3 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonButton3 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.AnalyzeReg = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonHeader1 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lanalyzing = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.Lpath = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LSize = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PB = New System.Windows.Forms.ProgressBar()
        Me.RegDets = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton6 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.LV = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.RegInfo = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonGroupBox1 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.RegSize = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RegEntries = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton4 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.LastOptimized = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Results = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonHeader2 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LcurSize = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LNewSize = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LReduced = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton5 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PB2 = New System.Windows.Forms.ProgressBar()
        Me.KryptonLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2010BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2010BlackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2010SilverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Office2007BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2007BlackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2007SilverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SparkleOrangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparklePurpleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SparkleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Office2003ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfessionalSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel2.SuspendLayout()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel3.SuspendLayout()
        CType(Me.AnalyzeReg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AnalyzeReg.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.RegDets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegDets.SuspendLayout()
        CType(Me.RegInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegInfo.SuspendLayout()
        CType(Me.KryptonGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroupBox1.Panel.SuspendLayout()
        Me.KryptonGroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Results, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Results.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge2)
        Me.KryptonPanel1.Controls.Add(Me.KryptonLinkLabel1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonLabel2)
        Me.KryptonPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonPanel1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonPanel1.Name = "KryptonPanel1"
        Me.KryptonPanel1.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelClient
        Me.KryptonPanel1.Size = New System.Drawing.Size(661, 60)
        Me.KryptonPanel1.TabIndex = 0
        '
        'KryptonBorderEdge2
        '
        Me.KryptonBorderEdge2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly
        Me.KryptonBorderEdge2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.KryptonBorderEdge2.Location = New System.Drawing.Point(0, 59)
        Me.KryptonBorderEdge2.Name = "KryptonBorderEdge2"
        Me.KryptonBorderEdge2.Size = New System.Drawing.Size(661, 1)
        Me.KryptonBorderEdge2.Text = "KryptonBorderEdge2"
        '
        'KryptonLinkLabel1
        '
        Me.KryptonLinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonLinkLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonLinkLabel1.Location = New System.Drawing.Point(555, 14)
        Me.KryptonLinkLabel1.Name = "KryptonLinkLabel1"
        Me.KryptonLinkLabel1.Size = New System.Drawing.Size(77, 34)
        Me.KryptonLinkLabel1.TabIndex = 2
        Me.KryptonLinkLabel1.Values.Image = Global.My.Resources.Resources.Technical_Support
        Me.KryptonLinkLabel1.Values.Text = "About"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitlePanel
        Me.KryptonLabel2.Location = New System.Drawing.Point(11, 4)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(379, 50)
        Me.KryptonLabel2.TabIndex = 0
        Me.KryptonLabel2.Values.ExtraText = "Gartalin Ultimate Tools"
        Me.KryptonLabel2.Values.Image = Global.My.Resources.Resources.Registry
        Me.KryptonLabel2.Values.Text = "Gartalin Registry Optimizer"
        '
        'KryptonPanel2
        '
        Me.KryptonPanel2.Controls.Add(Me.KryptonPanel1)
        Me.KryptonPanel2.Controls.Add(Me.KryptonPanel3)
        Me.KryptonPanel2.Controls.Add(Me.RegInfo)
        Me.KryptonPanel2.Controls.Add(Me.Results)
        Me.KryptonPanel2.Controls.Add(Me.AnalyzeReg)
        Me.KryptonPanel2.Controls.Add(Me.RegDets)
        Me.KryptonPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonPanel2.Location = New System.Drawing.Point(0, 0)
        Me.KryptonPanel2.Name = "KryptonPanel2"
        Me.KryptonPanel2.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.KryptonPanel2.Size = New System.Drawing.Size(661, 409)
        Me.KryptonPanel2.TabIndex = 1
        '
        'KryptonPanel3
        '
        Me.KryptonPanel3.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel3.Controls.Add(Me.KryptonButton3)
        Me.KryptonPanel3.Controls.Add(Me.KryptonButton1)
        Me.KryptonPanel3.Controls.Add(Me.KryptonButton2)
        Me.KryptonPanel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.KryptonPanel3.Location = New System.Drawing.Point(0, 353)
        Me.KryptonPanel3.Name = "KryptonPanel3"
        Me.KryptonPanel3.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelClient
        Me.KryptonPanel3.Size = New System.Drawing.Size(661, 56)
        Me.KryptonPanel3.TabIndex = 8
        '
        'KryptonBorderEdge1
        '
        Me.KryptonBorderEdge1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly
        Me.KryptonBorderEdge1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonBorderEdge1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.Size = New System.Drawing.Size(661, 1)
        Me.KryptonBorderEdge1.Text = "KryptonBorderEdge1"
        '
        'KryptonButton3
        '
        Me.KryptonButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonButton3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KryptonButton3.Location = New System.Drawing.Point(343, 12)
        Me.KryptonButton3.Name = "KryptonButton3"
        Me.KryptonButton3.Size = New System.Drawing.Size(133, 33)
        Me.KryptonButton3.TabIndex = 4
        Me.KryptonButton3.Values.Image = Global.My.Resources.Resources.GoLtrHS
        Me.KryptonButton3.Values.Text = " Back"
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonButton1.Location = New System.Drawing.Point(482, 10)
        Me.KryptonButton1.Name = "KryptonButton1"
        Me.KryptonButton1.Size = New System.Drawing.Size(159, 35)
        Me.KryptonButton1.TabIndex = 1
        Me.KryptonButton1.Values.Image = Global.My.Resources.Resources.Vista_Disk_Defragmenter
        Me.KryptonButton1.Values.Text = "Analyze Registry"
        '
        'KryptonButton2
        '
        Me.KryptonButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KryptonButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KryptonButton2.Location = New System.Drawing.Point(21, 12)
        Me.KryptonButton2.Name = "KryptonButton2"
        Me.KryptonButton2.Size = New System.Drawing.Size(136, 33)
        Me.KryptonButton2.TabIndex = 3
        Me.KryptonButton2.Values.Image = Global.My.Resources.Resources.Settings_2
        Me.KryptonButton2.Values.Text = "Options"
        '
        'AnalyzeReg
        '
        Me.AnalyzeReg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalyzeReg.Controls.Add(Me.KryptonHeader1)
        Me.AnalyzeReg.Controls.Add(Me.GroupBox3)
        Me.AnalyzeReg.Location = New System.Drawing.Point(2, 63)
        Me.AnalyzeReg.Name = "AnalyzeReg"
        Me.AnalyzeReg.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.AnalyzeReg.Size = New System.Drawing.Size(656, 291)
        Me.AnalyzeReg.TabIndex = 16
        '
        'KryptonHeader1
        '
        Me.KryptonHeader1.Location = New System.Drawing.Point(16, 13)
        Me.KryptonHeader1.Name = "KryptonHeader1"
        Me.KryptonHeader1.Size = New System.Drawing.Size(273, 31)
        Me.KryptonHeader1.TabIndex = 0
        Me.KryptonHeader1.Values.Description = "Analyzing Registry"
        Me.KryptonHeader1.Values.Heading = "Please wait..."
        Me.KryptonHeader1.Values.Image = Global.My.Resources.Resources.Vista_Disk_Defragmenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(635, 262)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Lanalyzing, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lpath, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LSize, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.KryptonLabel9, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.PB, 0, 4)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(28, 38)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 51.51515!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 48.48485!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(586, 216)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Lanalyzing
        '
        Me.Lanalyzing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lanalyzing.Location = New System.Drawing.Point(3, 14)
        Me.Lanalyzing.Name = "Lanalyzing"
        Me.Lanalyzing.Size = New System.Drawing.Size(92, 20)
        Me.Lanalyzing.TabIndex = 2
        Me.Lanalyzing.Values.Image = Global.My.Resources.Resources.Executeable
        Me.Lanalyzing.Values.Text = "Analyzing: -"
        '
        'Lpath
        '
        Me.Lpath.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lpath.Location = New System.Drawing.Point(3, 62)
        Me.Lpath.Name = "Lpath"
        Me.Lpath.Size = New System.Drawing.Size(65, 20)
        Me.Lpath.TabIndex = 3
        Me.Lpath.Values.Image = Global.My.Resources.Resources.Windows_Folder
        Me.Lpath.Values.Text = "Path: -"
        '
        'LSize
        '
        Me.LSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LSize.Location = New System.Drawing.Point(3, 104)
        Me.LSize.Name = "LSize"
        Me.LSize.Size = New System.Drawing.Size(204, 20)
        Me.LSize.TabIndex = 4
        Me.LSize.Values.Image = Global.My.Resources.Resources.Report
        Me.LSize.Values.Text = "Current Registry Entry Size: 0 KB"
        '
        'KryptonLabel9
        '
        Me.KryptonLabel9.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.KryptonLabel9.Location = New System.Drawing.Point(235, 152)
        Me.KryptonLabel9.Name = "KryptonLabel9"
        Me.KryptonLabel9.Size = New System.Drawing.Size(116, 26)
        Me.KryptonLabel9.TabIndex = 5
        Me.KryptonLabel9.Values.Image = Global.My.Resources.Resources.Update
        Me.KryptonLabel9.Values.Text = "Total Progress:"
        '
        'PB
        '
        Me.PB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PB.Location = New System.Drawing.Point(3, 184)
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(580, 22)
        Me.PB.Step = 1
        Me.PB.TabIndex = 1
        '
        'RegDets
        '
        Me.RegDets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegDets.Controls.Add(Me.KryptonLabel1)
        Me.RegDets.Controls.Add(Me.KryptonButton6)
        Me.RegDets.Controls.Add(Me.LV)
        Me.RegDets.Location = New System.Drawing.Point(2, 61)
        Me.RegDets.Name = "RegDets"
        Me.RegDets.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.RegDets.Size = New System.Drawing.Size(656, 291)
        Me.RegDets.TabIndex = 11
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.Location = New System.Drawing.Point(8, 5)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(97, 20)
        Me.KryptonLabel1.TabIndex = 21
        Me.KryptonLabel1.Values.Text = "Registry Details:"
        '
        'KryptonButton6
        '
        Me.KryptonButton6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.KryptonButton6.Location = New System.Drawing.Point(260, 252)
        Me.KryptonButton6.Name = "KryptonButton6"
        Me.KryptonButton6.Size = New System.Drawing.Size(137, 30)
        Me.KryptonButton6.TabIndex = 20
        Me.KryptonButton6.Values.Image = Global.My.Resources.Resources._Error
        Me.KryptonButton6.Values.Text = "Close"
        '
        'LV
        '
        Me.LV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LV.CheckBoxes = True
        Me.LV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.LV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LV.FullRowSelect = True
        Me.LV.Location = New System.Drawing.Point(4, 29)
        Me.LV.MultiSelect = False
        Me.LV.Name = "LV"
        Me.LV.Size = New System.Drawing.Size(649, 214)
        Me.LV.TabIndex = 19
        Me.LV.UseCompatibleStateImageBehavior = False
        Me.LV.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Path"
        Me.ColumnHeader2.Width = 123
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Current size (KB)"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 115
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "New size (KB)"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Rate (%)"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 69
        '
        'RegInfo
        '
        Me.RegInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegInfo.Controls.Add(Me.KryptonGroupBox1)
        Me.RegInfo.Controls.Add(Me.TableLayoutPanel5)
        Me.RegInfo.Location = New System.Drawing.Point(2, 63)
        Me.RegInfo.Name = "RegInfo"
        Me.RegInfo.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.RegInfo.Size = New System.Drawing.Size(656, 291)
        Me.RegInfo.TabIndex = 10
        '
        'KryptonGroupBox1
        '
        Me.KryptonGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KryptonGroupBox1.CaptionOverlap = 0.6R
        Me.KryptonGroupBox1.CaptionStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitleControl
        Me.KryptonGroupBox1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.KryptonGroupBox1.Location = New System.Drawing.Point(60, 81)
        Me.KryptonGroupBox1.Name = "KryptonGroupBox1"
        Me.KryptonGroupBox1.Panel.Controls.Add(Me.TableLayoutPanel1)
        Me.KryptonGroupBox1.Size = New System.Drawing.Size(537, 190)
        Me.KryptonGroupBox1.TabIndex = 19
        Me.KryptonGroupBox1.Values.Heading = "Registry Information"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.RegSize, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RegEntries, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonButton4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LastOptimized, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(40, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(454, 138)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'RegSize
        '
        Me.RegSize.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RegSize.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.RegSize.Location = New System.Drawing.Point(138, 3)
        Me.RegSize.Name = "RegSize"
        Me.RegSize.Size = New System.Drawing.Size(178, 26)
        Me.RegSize.TabIndex = 5
        Me.RegSize.Values.Text = "Current Registry Size: 00 MB"
        '
        'RegEntries
        '
        Me.RegEntries.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.RegEntries.Location = New System.Drawing.Point(158, 37)
        Me.RegEntries.Name = "RegEntries"
        Me.RegEntries.Size = New System.Drawing.Size(137, 20)
        Me.RegEntries.TabIndex = 7
        Me.RegEntries.Values.Text = "Total Registry Entries: 0"
        '
        'KryptonButton4
        '
        Me.KryptonButton4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.KryptonButton4.Location = New System.Drawing.Point(114, 105)
        Me.KryptonButton4.Name = "KryptonButton4"
        Me.KryptonButton4.Size = New System.Drawing.Size(226, 30)
        Me.KryptonButton4.TabIndex = 6
        Me.KryptonButton4.Values.Image = Global.My.Resources.Resources.Chart
        Me.KryptonButton4.Values.Text = "View Registry Details"
        '
        'LastOptimized
        '
        Me.LastOptimized.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LastOptimized.Location = New System.Drawing.Point(161, 75)
        Me.LastOptimized.Name = "LastOptimized"
        Me.LastOptimized.Size = New System.Drawing.Size(132, 20)
        Me.LastOptimized.TabIndex = 8
        Me.LastOptimized.Values.Text = "Last Date Optimized: -"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.KryptonWrapLabel1, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(656, 71)
        Me.TableLayoutPanel5.TabIndex = 20
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = Global.My.Resources.Resources.Windows_Theme
        Me.PictureBox1.Location = New System.Drawing.Point(20, 16)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(20, 12, 3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'Results
        '
        Me.Results.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Results.Controls.Add(Me.KryptonHeader2)
        Me.Results.Controls.Add(Me.GroupBox2)
        Me.Results.Location = New System.Drawing.Point(2, 63)
        Me.Results.Name = "Results"
        Me.Results.PanelBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelLowProfile
        Me.Results.Size = New System.Drawing.Size(656, 291)
        Me.Results.TabIndex = 17
        '
        'KryptonHeader2
        '
        Me.KryptonHeader2.Location = New System.Drawing.Point(16, 13)
        Me.KryptonHeader2.Name = "KryptonHeader2"
        Me.KryptonHeader2.Size = New System.Drawing.Size(298, 31)
        Me.KryptonHeader2.TabIndex = 0
        Me.KryptonHeader2.Values.Description = ""
        Me.KryptonHeader2.Values.Heading = "Registry Analyzed Successfuly"
        Me.KryptonHeader2.Values.Image = Global.My.Resources.Resources.Vista_Disk_Defragmenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(635, 264)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.LcurSize, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LNewSize, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LReduced, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.KryptonButton5, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.PB2, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.KryptonLabel13, 0, 5)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(7, 42)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(621, 218)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'LcurSize
        '
        Me.LcurSize.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LcurSize.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ToolTip
        Me.LcurSize.Location = New System.Drawing.Point(232, 3)
        Me.LcurSize.Name = "LcurSize"
        Me.LcurSize.Size = New System.Drawing.Size(156, 22)
        Me.LcurSize.TabIndex = 2
        Me.LcurSize.Values.Text = "Current Registry Size: 0 MB"
        '
        'LNewSize
        '
        Me.LNewSize.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LNewSize.Location = New System.Drawing.Point(239, 31)
        Me.LNewSize.Name = "LNewSize"
        Me.LNewSize.Size = New System.Drawing.Size(142, 20)
        Me.LNewSize.TabIndex = 3
        Me.LNewSize.Values.Text = "New Registry Size: 0 MB"
        '
        'LReduced
        '
        Me.LReduced.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LReduced.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitleControl
        Me.LReduced.Location = New System.Drawing.Point(160, 66)
        Me.LReduced.Name = "LReduced"
        Me.LReduced.Size = New System.Drawing.Size(300, 29)
        Me.LReduced.TabIndex = 4
        Me.LReduced.Values.Image = Global.My.Resources.Resources.Update
        Me.LReduced.Values.Text = "Registry Reduced Totally: 0%*"
        '
        'KryptonButton5
        '
        Me.KryptonButton5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.KryptonButton5.Location = New System.Drawing.Point(210, 129)
        Me.KryptonButton5.Name = "KryptonButton5"
        Me.KryptonButton5.Size = New System.Drawing.Size(200, 30)
        Me.KryptonButton5.TabIndex = 7
        Me.KryptonButton5.Values.Image = Global.My.Resources.Resources.Chart
        Me.KryptonButton5.Values.Text = "View More Details"
        '
        'PB2
        '
        Me.PB2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PB2.Location = New System.Drawing.Point(133, 101)
        Me.PB2.Maximum = 105
        Me.PB2.Name = "PB2"
        Me.PB2.Size = New System.Drawing.Size(355, 15)
        Me.PB2.TabIndex = 8
        '
        'KryptonLabel13
        '
        Me.KryptonLabel13.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.KryptonLabel13.Location = New System.Drawing.Point(133, 195)
        Me.KryptonLabel13.Name = "KryptonLabel13"
        Me.KryptonLabel13.Size = New System.Drawing.Size(355, 20)
        Me.KryptonLabel13.TabIndex = 9
        Me.KryptonLabel13.Values.Text = "*Remember to  'Apply New Registry' for changes to take effect!"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageToolStripMenuItem, Me.ThemeToolStripMenuItem, Me.ToolStripSeparator2, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(171, 120)
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.Image = Global.My.Resources.Resources.Windows_Theme
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.LanguageToolStripMenuItem.Text = "Language"
        '
        'ThemeToolStripMenuItem
        '
        Me.ThemeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Office2010BlueToolStripMenuItem, Me.Office2010BlackToolStripMenuItem, Me.Office2010SilverToolStripMenuItem, Me.ToolStripSeparator9, Me.Office2007BlueToolStripMenuItem, Me.Office2007BlackToolStripMenuItem, Me.Office2007SilverToolStripMenuItem, Me.ToolStripSeparator7, Me.SparkleOrangeToolStripMenuItem, Me.SparklePurpleToolStripMenuItem, Me.SparkleToolStripMenuItem, Me.ToolStripSeparator8, Me.Office2003ToolStripMenuItem, Me.ProfessionalSystemToolStripMenuItem})
        Me.ThemeToolStripMenuItem.Image = Global.My.Resources.Resources.Window_Style
        Me.ThemeToolStripMenuItem.Name = "ThemeToolStripMenuItem"
        Me.ThemeToolStripMenuItem.ShowShortcutKeys = False
        Me.ThemeToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ThemeToolStripMenuItem.Text = "Theme"
        '
        'Office2010BlueToolStripMenuItem
        '
        Me.Office2010BlueToolStripMenuItem.Name = "Office2010BlueToolStripMenuItem"
        Me.Office2010BlueToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2010BlueToolStripMenuItem.Text = "Office 2010 - Blue"
        '
        'Office2010BlackToolStripMenuItem
        '
        Me.Office2010BlackToolStripMenuItem.Name = "Office2010BlackToolStripMenuItem"
        Me.Office2010BlackToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2010BlackToolStripMenuItem.Text = "Office 2010 - Black"
        '
        'Office2010SilverToolStripMenuItem
        '
        Me.Office2010SilverToolStripMenuItem.Name = "Office2010SilverToolStripMenuItem"
        Me.Office2010SilverToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2010SilverToolStripMenuItem.Text = "Office 2010 - Silver"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(205, 6)
        '
        'Office2007BlueToolStripMenuItem
        '
        Me.Office2007BlueToolStripMenuItem.Name = "Office2007BlueToolStripMenuItem"
        Me.Office2007BlueToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2007BlueToolStripMenuItem.Text = "Office 2007 - Blue"
        '
        'Office2007BlackToolStripMenuItem
        '
        Me.Office2007BlackToolStripMenuItem.Name = "Office2007BlackToolStripMenuItem"
        Me.Office2007BlackToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2007BlackToolStripMenuItem.Text = "Office 2007 - Black"
        '
        'Office2007SilverToolStripMenuItem
        '
        Me.Office2007SilverToolStripMenuItem.Name = "Office2007SilverToolStripMenuItem"
        Me.Office2007SilverToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2007SilverToolStripMenuItem.Text = "Office 2007 - Silver"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(205, 6)
        '
        'SparkleOrangeToolStripMenuItem
        '
        Me.SparkleOrangeToolStripMenuItem.Name = "SparkleOrangeToolStripMenuItem"
        Me.SparkleOrangeToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.SparkleOrangeToolStripMenuItem.Text = "Sparkle - Orange"
        '
        'SparklePurpleToolStripMenuItem
        '
        Me.SparklePurpleToolStripMenuItem.Name = "SparklePurpleToolStripMenuItem"
        Me.SparklePurpleToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.SparklePurpleToolStripMenuItem.Text = "Sparkle - Purple"
        '
        'SparkleToolStripMenuItem
        '
        Me.SparkleToolStripMenuItem.Name = "SparkleToolStripMenuItem"
        Me.SparkleToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.SparkleToolStripMenuItem.Text = "Sparkle - Blue"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(205, 6)
        '
        'Office2003ToolStripMenuItem
        '
        Me.Office2003ToolStripMenuItem.Name = "Office2003ToolStripMenuItem"
        Me.Office2003ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Office2003ToolStripMenuItem.Text = "Professional - Office 2003"
        '
        'ProfessionalSystemToolStripMenuItem
        '
        Me.ProfessionalSystemToolStripMenuItem.Name = "ProfessionalSystemToolStripMenuItem"
        Me.ProfessionalSystemToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ProfessionalSystemToolStripMenuItem.Text = "Professional - System"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Image = Global.My.Resources.Resources.Update1
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = Global.My.Resources.Resources.Technical_Support
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = Global.My.Resources.Resources._Error
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'KryptonWrapLabel1
        '
        Me.KryptonWrapLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.Location = New System.Drawing.Point(76, 11)
        Me.KryptonWrapLabel1.Margin = New System.Windows.Forms.Padding(5, 11, 3, 0)
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.Size = New System.Drawing.Size(575, 60)
        Me.KryptonWrapLabel1.Text = resources.GetString("KryptonWrapLabel1.Text")
        '
        'Main
        '
        Me.AcceptButton = Me.KryptonButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.KryptonButton3
        Me.ClientSize = New System.Drawing.Size(661, 409)
        Me.Controls.Add(Me.KryptonPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(677, 447)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gartalin Registry Optimizer"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel2.ResumeLayout(False)
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel3.ResumeLayout(False)
        Me.KryptonPanel3.PerformLayout()
        CType(Me.AnalyzeReg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AnalyzeReg.ResumeLayout(False)
        Me.AnalyzeReg.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.RegDets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RegDets.ResumeLayout(False)
        Me.RegDets.PerformLayout()
        CType(Me.RegInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RegInfo.ResumeLayout(False)
        Me.RegInfo.PerformLayout()
        Me.KryptonGroupBox1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Results, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Results.ResumeLayout(False)
        Me.Results.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonPanel2 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents KryptonLinkLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton3 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KryptonPanel3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge2 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents RegInfo As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RegSize As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton4 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents RegEntries As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents LastOptimized As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AnalyzeReg As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonHeader1 As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lanalyzing As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Lpath As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents LSize As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PB As System.Windows.Forms.ProgressBar
    Friend WithEvents KryptonLabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents Results As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LcurSize As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents LNewSize As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents LReduced As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonHeader2 As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents KryptonButton5 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PB2 As System.Windows.Forms.ProgressBar
    Friend WithEvents KryptonLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents RegDets As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonButton6 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents LV As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2010BlueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2010BlackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2010SilverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Office2007BlueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2007BlackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Office2007SilverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SparkleOrangeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SparklePurpleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SparkleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Office2003ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfessionalSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KryptonGroupBox1 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel

End Class
End Namespace
