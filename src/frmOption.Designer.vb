<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.numdt = New System.Windows.Forms.NumericUpDown
        Me.numdx = New System.Windows.Forms.NumericUpDown
        Me.numUmax = New System.Windows.Forms.NumericUpDown
        Me.numVmax = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabU = New System.Windows.Forms.TabPage
        Me.trackUmin = New System.Windows.Forms.TrackBar
        Me.trackUmax = New System.Windows.Forms.TrackBar
        Me.tabV = New System.Windows.Forms.TabPage
        Me.trackVmin = New System.Windows.Forms.TrackBar
        Me.trackVmax = New System.Windows.Forms.TrackBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.numInterval = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.numdt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUmax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numVmax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabU.SuspendLayout()
        CType(Me.trackUmin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackUmax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabV.SuspendLayout()
        CType(Me.trackVmin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackVmax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(80, 227)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 31)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'numdt
        '
        Me.numdt.Location = New System.Drawing.Point(48, 7)
        Me.numdt.Name = "numdt"
        Me.numdt.Size = New System.Drawing.Size(57, 22)
        Me.numdt.TabIndex = 1
        '
        'numdx
        '
        Me.numdx.Location = New System.Drawing.Point(48, 35)
        Me.numdx.Name = "numdx"
        Me.numdx.Size = New System.Drawing.Size(57, 22)
        Me.numdx.TabIndex = 2
        '
        'numUmax
        '
        Me.numUmax.Location = New System.Drawing.Point(157, 7)
        Me.numUmax.Name = "numUmax"
        Me.numUmax.Size = New System.Drawing.Size(57, 22)
        Me.numUmax.TabIndex = 3
        '
        'numVmax
        '
        Me.numVmax.Location = New System.Drawing.Point(157, 35)
        Me.numVmax.Name = "numVmax"
        Me.numVmax.Size = New System.Drawing.Size(57, 22)
        Me.numVmax.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 14)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "dt"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 14)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "dx"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(115, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 14)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Umax"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(115, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 14)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Vmax"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabU)
        Me.TabControl1.Controls.Add(Me.tabV)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 18)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(208, 110)
        Me.TabControl1.TabIndex = 0
        '
        'tabU
        '
        Me.tabU.Controls.Add(Me.trackUmin)
        Me.tabU.Controls.Add(Me.trackUmax)
        Me.tabU.Location = New System.Drawing.Point(4, 23)
        Me.tabU.Name = "tabU"
        Me.tabU.Padding = New System.Windows.Forms.Padding(3)
        Me.tabU.Size = New System.Drawing.Size(200, 83)
        Me.tabU.TabIndex = 0
        Me.tabU.Text = "U"
        Me.tabU.UseVisualStyleBackColor = True
        '
        'trackUmin
        '
        Me.trackUmin.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.trackUmin.Location = New System.Drawing.Point(3, 35)
        Me.trackUmin.Maximum = 100
        Me.trackUmin.Name = "trackUmin"
        Me.trackUmin.Size = New System.Drawing.Size(194, 45)
        Me.trackUmin.TabIndex = 22
        Me.trackUmin.TickFrequency = 10
        '
        'trackUmax
        '
        Me.trackUmax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackUmax.Location = New System.Drawing.Point(3, 3)
        Me.trackUmax.Maximum = 100
        Me.trackUmax.Name = "trackUmax"
        Me.trackUmax.Size = New System.Drawing.Size(194, 77)
        Me.trackUmax.TabIndex = 23
        Me.trackUmax.TickFrequency = 10
        Me.trackUmax.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trackUmax.Value = 100
        '
        'tabV
        '
        Me.tabV.Controls.Add(Me.trackVmin)
        Me.tabV.Controls.Add(Me.trackVmax)
        Me.tabV.Location = New System.Drawing.Point(4, 23)
        Me.tabV.Name = "tabV"
        Me.tabV.Padding = New System.Windows.Forms.Padding(3)
        Me.tabV.Size = New System.Drawing.Size(200, 83)
        Me.tabV.TabIndex = 1
        Me.tabV.Text = "V"
        Me.tabV.UseVisualStyleBackColor = True
        '
        'trackVmin
        '
        Me.trackVmin.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.trackVmin.Location = New System.Drawing.Point(3, 35)
        Me.trackVmin.Maximum = 100
        Me.trackVmin.Name = "trackVmin"
        Me.trackVmin.Size = New System.Drawing.Size(194, 45)
        Me.trackVmin.TabIndex = 24
        Me.trackVmin.TickFrequency = 10
        '
        'trackVmax
        '
        Me.trackVmax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trackVmax.Location = New System.Drawing.Point(3, 3)
        Me.trackVmax.Maximum = 100
        Me.trackVmax.Name = "trackVmax"
        Me.trackVmax.Size = New System.Drawing.Size(194, 77)
        Me.trackVmax.TabIndex = 25
        Me.trackVmax.TickFrequency = 10
        Me.trackVmax.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trackVmax.Value = 100
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(214, 131)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Randomness"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 14)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Iteration / Frame"
        '
        'numInterval
        '
        Me.numInterval.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numInterval.Location = New System.Drawing.Point(157, 63)
        Me.numInterval.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInterval.Name = "numInterval"
        Me.numInterval.Size = New System.Drawing.Size(57, 22)
        Me.numInterval.TabIndex = 5
        Me.numInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'frmOption
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(238, 265)
        Me.Controls.Add(Me.numInterval)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numVmax)
        Me.Controls.Add(Me.numUmax)
        Me.Controls.Add(Me.numdx)
        Me.Controls.Add(Me.numdt)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Option"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.numdt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUmax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numVmax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabU.ResumeLayout(False)
        Me.tabU.PerformLayout()
        CType(Me.trackUmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackUmax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabV.ResumeLayout(False)
        Me.tabV.PerformLayout()
        CType(Me.trackVmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackVmax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents numdt As System.Windows.Forms.NumericUpDown
    Friend WithEvents numdx As System.Windows.Forms.NumericUpDown
    Friend WithEvents numUmax As System.Windows.Forms.NumericUpDown
    Friend WithEvents numVmax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabU As System.Windows.Forms.TabPage
    Friend WithEvents trackUmin As System.Windows.Forms.TrackBar
    Friend WithEvents trackUmax As System.Windows.Forms.TrackBar
    Friend WithEvents tabV As System.Windows.Forms.TabPage
    Friend WithEvents trackVmin As System.Windows.Forms.TrackBar
    Friend WithEvents trackVmax As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numInterval As System.Windows.Forms.NumericUpDown

End Class
