<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnRND = New System.Windows.Forms.Button
        Me.btnStartStop = New System.Windows.Forms.Button
        Me.cbxCapture = New System.Windows.Forms.CheckBox
        Me.btnPicSave = New System.Windows.Forms.Button
        Me.lbxParameter = New System.Windows.Forms.ListBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblIteration = New System.Windows.Forms.Label
        Me.picFunction = New System.Windows.Forms.PictureBox
        Me.pic2D = New System.Windows.Forms.PictureBox
        Me.lbldu = New System.Windows.Forms.Label
        Me.lblDiffu = New System.Windows.Forms.Label
        Me.lblau = New System.Windows.Forms.Label
        Me.lblbu = New System.Windows.Forms.Label
        Me.lblcu = New System.Windows.Forms.Label
        Me.lblFmax = New System.Windows.Forms.Label
        Me.cbxShowNum = New System.Windows.Forms.CheckBox
        Me.lblGmax = New System.Windows.Forms.Label
        Me.lblcv = New System.Windows.Forms.Label
        Me.lblbv = New System.Windows.Forms.Label
        Me.lblav = New System.Windows.Forms.Label
        Me.lblDiffv = New System.Windows.Forms.Label
        Me.lbldv = New System.Windows.Forms.Label
        Me.menuMain = New System.Windows.Forms.MenuStrip
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cbxDim = New System.Windows.Forms.ToolStripComboBox
        Me.cbxPicSize = New System.Windows.Forms.ToolStripComboBox
        Me.lblUcolor = New System.Windows.Forms.Label
        Me.lblVcolor = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.pageU = New System.Windows.Forms.TabPage
        Me.trackU = New System.Windows.Forms.TrackBar
        Me.pageV = New System.Windows.Forms.TabPage
        Me.trackV = New System.Windows.Forms.TrackBar
        Me.picU = New System.Windows.Forms.PictureBox
        Me.lblName1 = New System.Windows.Forms.Label
        Me.btnOption = New System.Windows.Forms.Button
        Me.pageR = New System.Windows.Forms.TabPage
        Me.trackPen = New System.Windows.Forms.TrackBar
        CType(Me.picFunction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic2D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.pageU.SuspendLayout()
        CType(Me.trackU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageV.SuspendLayout()
        CType(Me.trackV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageR.SuspendLayout()
        CType(Me.trackPen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRND
        '
        Me.btnRND.Location = New System.Drawing.Point(166, 147)
        Me.btnRND.Name = "btnRND"
        Me.btnRND.Size = New System.Drawing.Size(74, 33)
        Me.btnRND.TabIndex = 1
        Me.btnRND.Text = "Randomize"
        Me.btnRND.UseVisualStyleBackColor = True
        '
        'btnStartStop
        '
        Me.btnStartStop.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStartStop.Location = New System.Drawing.Point(10, 181)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(150, 33)
        Me.btnStartStop.TabIndex = 0
        Me.btnStartStop.Text = "Start"
        Me.btnStartStop.UseVisualStyleBackColor = True
        '
        'cbxCapture
        '
        Me.cbxCapture.AutoSize = True
        Me.cbxCapture.Location = New System.Drawing.Point(171, 124)
        Me.cbxCapture.Name = "cbxCapture"
        Me.cbxCapture.Size = New System.Drawing.Size(145, 18)
        Me.cbxCapture.TabIndex = 5
        Me.cbxCapture.Text = "Save streaming images"
        Me.cbxCapture.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbxCapture.UseVisualStyleBackColor = True
        '
        'btnPicSave
        '
        Me.btnPicSave.Location = New System.Drawing.Point(166, 182)
        Me.btnPicSave.Name = "btnPicSave"
        Me.btnPicSave.Size = New System.Drawing.Size(74, 33)
        Me.btnPicSave.TabIndex = 3
        Me.btnPicSave.Text = "Capture"
        Me.btnPicSave.UseVisualStyleBackColor = True
        '
        'lbxParameter
        '
        Me.lbxParameter.FormattingEnabled = True
        Me.lbxParameter.ItemHeight = 14
        Me.lbxParameter.Location = New System.Drawing.Point(323, 27)
        Me.lbxParameter.Name = "lbxParameter"
        Me.lbxParameter.Size = New System.Drawing.Size(99, 158)
        Me.lbxParameter.TabIndex = 5
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(242, 147)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 33)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(323, 190)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(59, 23)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Save"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(382, 190)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(40, 23)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Del"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblIteration
        '
        Me.lblIteration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIteration.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIteration.Location = New System.Drawing.Point(222, 103)
        Me.lblIteration.Name = "lblIteration"
        Me.lblIteration.Size = New System.Drawing.Size(93, 15)
        Me.lblIteration.TabIndex = 1
        Me.lblIteration.Text = "0"
        Me.lblIteration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picFunction
        '
        Me.picFunction.BackColor = System.Drawing.Color.White
        Me.picFunction.BackgroundImage = My.Resources.Resources.imgFunction
        Me.picFunction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picFunction.Location = New System.Drawing.Point(10, 219)
        Me.picFunction.Name = "picFunction"
        Me.picFunction.Size = New System.Drawing.Size(412, 187)
        Me.picFunction.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picFunction.TabIndex = 11
        Me.picFunction.TabStop = False
        '
        'pic2D
        '
        Me.pic2D.BackColor = System.Drawing.Color.Black
        Me.pic2D.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pic2D.Location = New System.Drawing.Point(10, 27)
        Me.pic2D.Name = "pic2D"
        Me.pic2D.Size = New System.Drawing.Size(150, 150)
        Me.pic2D.TabIndex = 0
        Me.pic2D.TabStop = False
        '
        'lbldu
        '
        Me.lbldu.BackColor = System.Drawing.Color.White
        Me.lbldu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbldu.Location = New System.Drawing.Point(169, 225)
        Me.lbldu.Name = "lbldu"
        Me.lbldu.Size = New System.Drawing.Size(54, 13)
        Me.lbldu.TabIndex = 12
        Me.lbldu.Text = "0.0000"
        Me.lbldu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDiffu
        '
        Me.lblDiffu.BackColor = System.Drawing.Color.White
        Me.lblDiffu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDiffu.Location = New System.Drawing.Point(234, 225)
        Me.lblDiffu.Name = "lblDiffu"
        Me.lblDiffu.Size = New System.Drawing.Size(54, 13)
        Me.lblDiffu.TabIndex = 13
        Me.lblDiffu.Text = "0.0000"
        Me.lblDiffu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblau
        '
        Me.lblau.BackColor = System.Drawing.Color.White
        Me.lblau.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblau.Location = New System.Drawing.Point(160, 269)
        Me.lblau.Name = "lblau"
        Me.lblau.Size = New System.Drawing.Size(54, 13)
        Me.lblau.TabIndex = 14
        Me.lblau.Text = "0.0000"
        Me.lblau.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblbu
        '
        Me.lblbu.BackColor = System.Drawing.Color.White
        Me.lblbu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblbu.Location = New System.Drawing.Point(219, 269)
        Me.lblbu.Name = "lblbu"
        Me.lblbu.Size = New System.Drawing.Size(54, 13)
        Me.lblbu.TabIndex = 15
        Me.lblbu.Text = "0.0000"
        Me.lblbu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcu
        '
        Me.lblcu.BackColor = System.Drawing.Color.White
        Me.lblcu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblcu.Location = New System.Drawing.Point(277, 269)
        Me.lblcu.Name = "lblcu"
        Me.lblcu.Size = New System.Drawing.Size(54, 13)
        Me.lblcu.TabIndex = 16
        Me.lblcu.Text = "0.0000"
        Me.lblcu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFmax
        '
        Me.lblFmax.BackColor = System.Drawing.Color.White
        Me.lblFmax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFmax.Location = New System.Drawing.Point(343, 269)
        Me.lblFmax.Name = "lblFmax"
        Me.lblFmax.Size = New System.Drawing.Size(54, 13)
        Me.lblFmax.TabIndex = 17
        Me.lblFmax.Text = "0.0000"
        Me.lblFmax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxShowNum
        '
        Me.cbxShowNum.AutoSize = True
        Me.cbxShowNum.BackColor = System.Drawing.Color.White
        Me.cbxShowNum.Checked = True
        Me.cbxShowNum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxShowNum.Location = New System.Drawing.Point(306, 223)
        Me.cbxShowNum.Name = "cbxShowNum"
        Me.cbxShowNum.Size = New System.Drawing.Size(114, 18)
        Me.cbxShowNum.TabIndex = 9
        Me.cbxShowNum.Text = "Show parameters"
        Me.cbxShowNum.UseVisualStyleBackColor = False
        '
        'lblGmax
        '
        Me.lblGmax.BackColor = System.Drawing.Color.White
        Me.lblGmax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGmax.Location = New System.Drawing.Point(343, 360)
        Me.lblGmax.Name = "lblGmax"
        Me.lblGmax.Size = New System.Drawing.Size(54, 13)
        Me.lblGmax.TabIndex = 24
        Me.lblGmax.Text = "0.0000"
        Me.lblGmax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblcv
        '
        Me.lblcv.BackColor = System.Drawing.Color.White
        Me.lblcv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblcv.Location = New System.Drawing.Point(276, 360)
        Me.lblcv.Name = "lblcv"
        Me.lblcv.Size = New System.Drawing.Size(54, 13)
        Me.lblcv.TabIndex = 23
        Me.lblcv.Text = "0.0000"
        Me.lblcv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblbv
        '
        Me.lblbv.BackColor = System.Drawing.Color.White
        Me.lblbv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblbv.Location = New System.Drawing.Point(218, 360)
        Me.lblbv.Name = "lblbv"
        Me.lblbv.Size = New System.Drawing.Size(54, 13)
        Me.lblbv.TabIndex = 22
        Me.lblbv.Text = "0.0000"
        Me.lblbv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblav
        '
        Me.lblav.BackColor = System.Drawing.Color.White
        Me.lblav.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblav.Location = New System.Drawing.Point(158, 360)
        Me.lblav.Name = "lblav"
        Me.lblav.Size = New System.Drawing.Size(54, 13)
        Me.lblav.TabIndex = 21
        Me.lblav.Text = "0.0000"
        Me.lblav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDiffv
        '
        Me.lblDiffv.BackColor = System.Drawing.Color.White
        Me.lblDiffv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDiffv.Location = New System.Drawing.Point(235, 316)
        Me.lblDiffv.Name = "lblDiffv"
        Me.lblDiffv.Size = New System.Drawing.Size(54, 13)
        Me.lblDiffv.TabIndex = 20
        Me.lblDiffv.Text = "0.0000"
        Me.lblDiffv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldv
        '
        Me.lbldv.BackColor = System.Drawing.Color.White
        Me.lbldv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbldv.Location = New System.Drawing.Point(171, 316)
        Me.lbldv.Name = "lbldv"
        Me.lbldv.Size = New System.Drawing.Size(54, 13)
        Me.lbldv.TabIndex = 19
        Me.lbldv.Text = "0.0000"
        Me.lbldv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'menuMain
        '
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.cbxDim, Me.cbxPicSize})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Size = New System.Drawing.Size(432, 26)
        Me.menuMain.TabIndex = 10
        Me.menuMain.Text = "MenuStrip1"
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.menuFile.Name = "menuFile"
        Me.menuFile.Size = New System.Drawing.Size(38, 22)
        Me.menuFile.Text = "File"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.OptionToolStripMenuItem.Text = "Option"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(104, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'cbxDim
        '
        Me.cbxDim.AutoSize = False
        Me.cbxDim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDim.Items.AddRange(New Object() {"1D", "2D"})
        Me.cbxDim.Name = "cbxDim"
        Me.cbxDim.Size = New System.Drawing.Size(50, 22)
        '
        'cbxPicSize
        '
        Me.cbxPicSize.AutoSize = False
        Me.cbxPicSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPicSize.Items.AddRange(New Object() {"100 * 100", "128 * 128", "150 * 150"})
        Me.cbxPicSize.MaxDropDownItems = 3
        Me.cbxPicSize.Name = "cbxPicSize"
        Me.cbxPicSize.Size = New System.Drawing.Size(75, 22)
        '
        'lblUcolor
        '
        Me.lblUcolor.BackColor = System.Drawing.Color.Yellow
        Me.lblUcolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUcolor.Location = New System.Drawing.Point(22, 273)
        Me.lblUcolor.Name = "lblUcolor"
        Me.lblUcolor.Size = New System.Drawing.Size(43, 10)
        Me.lblUcolor.TabIndex = 26
        '
        'lblVcolor
        '
        Me.lblVcolor.BackColor = System.Drawing.Color.Blue
        Me.lblVcolor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblVcolor.Location = New System.Drawing.Point(22, 365)
        Me.lblVcolor.Name = "lblVcolor"
        Me.lblVcolor.Size = New System.Drawing.Size(43, 10)
        Me.lblVcolor.TabIndex = 27
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.pageU)
        Me.TabControl1.Controls.Add(Me.pageV)
        Me.TabControl1.Controls.Add(Me.pageR)
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.ItemSize = New System.Drawing.Size(42, 19)
        Me.TabControl1.Location = New System.Drawing.Point(166, 31)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(2, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(110, 63)
        Me.TabControl1.TabIndex = 8
        '
        'pageU
        '
        Me.pageU.Controls.Add(Me.trackU)
        Me.pageU.Location = New System.Drawing.Point(4, 23)
        Me.pageU.Name = "pageU"
        Me.pageU.Size = New System.Drawing.Size(102, 36)
        Me.pageU.TabIndex = 0
        Me.pageU.Text = "U"
        Me.pageU.UseVisualStyleBackColor = True
        '
        'trackU
        '
        Me.trackU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackU.Location = New System.Drawing.Point(0, 0)
        Me.trackU.Maximum = 255
        Me.trackU.Name = "trackU"
        Me.trackU.Size = New System.Drawing.Size(102, 36)
        Me.trackU.TabIndex = 0
        Me.trackU.TickFrequency = 17
        Me.trackU.Value = 200
        '
        'pageV
        '
        Me.pageV.Controls.Add(Me.trackV)
        Me.pageV.Location = New System.Drawing.Point(4, 23)
        Me.pageV.Name = "pageV"
        Me.pageV.Size = New System.Drawing.Size(102, 36)
        Me.pageV.TabIndex = 1
        Me.pageV.Text = "V"
        Me.pageV.UseVisualStyleBackColor = True
        '
        'trackV
        '
        Me.trackV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackV.Location = New System.Drawing.Point(0, 0)
        Me.trackV.Maximum = 255
        Me.trackV.Name = "trackV"
        Me.trackV.Size = New System.Drawing.Size(102, 36)
        Me.trackV.TabIndex = 1
        Me.trackV.TickFrequency = 17
        Me.trackV.Value = 10
        '
        'picU
        '
        Me.picU.BackColor = System.Drawing.Color.Black
        Me.picU.Location = New System.Drawing.Point(279, 54)
        Me.picU.Name = "picU"
        Me.picU.Size = New System.Drawing.Size(40, 40)
        Me.picU.TabIndex = 3
        Me.picU.TabStop = False
        '
        'lblName1
        '
        Me.lblName1.AutoSize = True
        Me.lblName1.Location = New System.Drawing.Point(167, 103)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(49, 14)
        Me.lblName1.TabIndex = 0
        Me.lblName1.Text = "Iteration"
        '
        'btnOption
        '
        Me.btnOption.Location = New System.Drawing.Point(242, 182)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(75, 32)
        Me.btnOption.TabIndex = 4
        Me.btnOption.Text = "Option"
        Me.btnOption.UseVisualStyleBackColor = True
        '
        'pageR
        '
        Me.pageR.Controls.Add(Me.trackPen)
        Me.pageR.Location = New System.Drawing.Point(4, 23)
        Me.pageR.Name = "pageR"
        Me.pageR.Size = New System.Drawing.Size(102, 36)
        Me.pageR.TabIndex = 2
        Me.pageR.Text = "R"
        Me.pageR.UseVisualStyleBackColor = True
        '
        'trackPen
        '
        Me.trackPen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackPen.Location = New System.Drawing.Point(0, 0)
        Me.trackPen.Name = "trackPen"
        Me.trackPen.Size = New System.Drawing.Size(102, 36)
        Me.trackPen.TabIndex = 1
        Me.trackPen.Value = 3
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(432, 415)
        Me.Controls.Add(Me.picU)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblVcolor)
        Me.Controls.Add(Me.lblUcolor)
        Me.Controls.Add(Me.lblGmax)
        Me.Controls.Add(Me.lblcv)
        Me.Controls.Add(Me.lblbv)
        Me.Controls.Add(Me.lblav)
        Me.Controls.Add(Me.lblDiffv)
        Me.Controls.Add(Me.lbldv)
        Me.Controls.Add(Me.cbxShowNum)
        Me.Controls.Add(Me.lblFmax)
        Me.Controls.Add(Me.lblcu)
        Me.Controls.Add(Me.lblbu)
        Me.Controls.Add(Me.lblau)
        Me.Controls.Add(Me.lblDiffu)
        Me.Controls.Add(Me.lbldu)
        Me.Controls.Add(Me.picFunction)
        Me.Controls.Add(Me.lblName1)
        Me.Controls.Add(Me.lblIteration)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lbxParameter)
        Me.Controls.Add(Me.btnPicSave)
        Me.Controls.Add(Me.cbxCapture)
        Me.Controls.Add(Me.btnStartStop)
        Me.Controls.Add(Me.btnRND)
        Me.Controls.Add(Me.pic2D)
        Me.Controls.Add(Me.menuMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuMain
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "simRD"
        CType(Me.picFunction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic2D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.pageU.ResumeLayout(False)
        Me.pageU.PerformLayout()
        CType(Me.trackU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageV.ResumeLayout(False)
        Me.pageV.PerformLayout()
        CType(Me.trackV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageR.ResumeLayout(False)
        Me.pageR.PerformLayout()
        CType(Me.trackPen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pic2D As System.Windows.Forms.PictureBox
    Friend WithEvents btnRND As System.Windows.Forms.Button
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents cbxCapture As System.Windows.Forms.CheckBox
    Friend WithEvents btnPicSave As System.Windows.Forms.Button
    Friend WithEvents lbxParameter As System.Windows.Forms.ListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblIteration As System.Windows.Forms.Label
    Friend WithEvents picFunction As System.Windows.Forms.PictureBox
    Friend WithEvents lbldu As System.Windows.Forms.Label
    Friend WithEvents lblDiffu As System.Windows.Forms.Label
    Friend WithEvents lblau As System.Windows.Forms.Label
    Friend WithEvents lblbu As System.Windows.Forms.Label
    Friend WithEvents lblcu As System.Windows.Forms.Label
    Friend WithEvents lblFmax As System.Windows.Forms.Label
    Friend WithEvents cbxShowNum As System.Windows.Forms.CheckBox
    Friend WithEvents lblGmax As System.Windows.Forms.Label
    Friend WithEvents lblcv As System.Windows.Forms.Label
    Friend WithEvents lblbv As System.Windows.Forms.Label
    Friend WithEvents lblav As System.Windows.Forms.Label
    Friend WithEvents lblDiffv As System.Windows.Forms.Label
    Friend WithEvents lbldv As System.Windows.Forms.Label
    Friend WithEvents menuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents menuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbxPicSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cbxDim As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblUcolor As System.Windows.Forms.Label
    Friend WithEvents lblVcolor As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents pageU As System.Windows.Forms.TabPage
    Friend WithEvents pageV As System.Windows.Forms.TabPage
    Friend WithEvents trackU As System.Windows.Forms.TrackBar
    Friend WithEvents trackV As System.Windows.Forms.TrackBar
    Friend WithEvents picU As System.Windows.Forms.PictureBox
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents pageR As System.Windows.Forms.TabPage
    Friend WithEvents trackPen As System.Windows.Forms.TrackBar

End Class
