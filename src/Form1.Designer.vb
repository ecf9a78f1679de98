<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.WebPic = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetlonLatNum = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawRect = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadData = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenPnt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadXYFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClosePntFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.About = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labLevel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labXY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.WebPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebPic
        '
        Me.WebPic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPic.ContextMenuStrip = Me.ContextMenuStrip1
        Me.WebPic.Location = New System.Drawing.Point(0, 0)
        Me.WebPic.Name = "WebPic"
        Me.WebPic.Size = New System.Drawing.Size(869, 497)
        Me.WebPic.TabIndex = 0
        Me.WebPic.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetlonLatNum, Me.MnuDefault, Me.MnuPan, Me.DrawRect, Me.DownloadData, Me.OpenPnt, Me.About})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 158)
        '
        'SetlonLatNum
        '
        Me.SetlonLatNum.Name = "SetlonLatNum"
        Me.SetlonLatNum.Size = New System.Drawing.Size(160, 22)
        Me.SetlonLatNum.Text = "设置中心点坐标"
        '
        'MnuDefault
        '
        Me.MnuDefault.Name = "MnuDefault"
        Me.MnuDefault.Size = New System.Drawing.Size(160, 22)
        Me.MnuDefault.Text = "默认"
        '
        'MnuPan
        '
        Me.MnuPan.Name = "MnuPan"
        Me.MnuPan.Size = New System.Drawing.Size(160, 22)
        Me.MnuPan.Text = "移动"
        '
        'DrawRect
        '
        Me.DrawRect.Name = "DrawRect"
        Me.DrawRect.Size = New System.Drawing.Size(160, 22)
        Me.DrawRect.Text = "画矩形"
        '
        'DownloadData
        '
        Me.DownloadData.Name = "DownloadData"
        Me.DownloadData.Size = New System.Drawing.Size(160, 22)
        Me.DownloadData.Text = "下载"
        '
        'OpenPnt
        '
        Me.OpenPnt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadXYFile, Me.ClosePntFile})
        Me.OpenPnt.Name = "OpenPnt"
        Me.OpenPnt.Size = New System.Drawing.Size(160, 22)
        Me.OpenPnt.Text = "读取坐标文件"
        '
        'ReadXYFile
        '
        Me.ReadXYFile.Name = "ReadXYFile"
        Me.ReadXYFile.Size = New System.Drawing.Size(112, 22)
        Me.ReadXYFile.Text = "读取"
        '
        'ClosePntFile
        '
        Me.ClosePntFile.Name = "ClosePntFile"
        Me.ClosePntFile.Size = New System.Drawing.Size(112, 22)
        Me.ClosePntFile.Text = "清除点"
        '
        'About
        '
        Me.About.Name = "About"
        Me.About.Size = New System.Drawing.Size(160, 22)
        Me.About.Text = "关于"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labLevel, Me.labXY, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 497)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(869, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labLevel
        '
        Me.labLevel.Name = "labLevel"
        Me.labLevel.Size = New System.Drawing.Size(0, 17)
        '
        'labXY
        '
        Me.labXY.Name = "labXY"
        Me.labXY.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(50, 3, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(237, 17)
        Me.ToolStripStatusLabel1.Text = "显示区鼠标右键,选择""设置中心点坐标""开始"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Timer2
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(869, 519)
        Me.Controls.Add(Me.WebPic)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "天地图 2.0- Viewer"
        CType(Me.WebPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebPic As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetlonLatNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labLevel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MnuPan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawRect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labXY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenPnt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ReadXYFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClosePntFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

End Class
