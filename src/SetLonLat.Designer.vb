<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetLonLat
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtLat = New System.Windows.Forms.TextBox()
        Me.TxtLon = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextUrl = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Tabcontrol1 = New System.Windows.Forms.TabControl()
        Me.Arcserver = New System.Windows.Forms.TabPage()
        Me.LabelServiceType = New System.Windows.Forms.Label()
        Me.ComboBoxServiceType = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Geoserver = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.VipNetSelect = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.VipRadioSel = New System.Windows.Forms.RadioButton()
        Me.TxtRadioSel = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tabcontrol1.SuspendLayout()
        Me.Arcserver.SuspendLayout()
        Me.Geoserver.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "设置中心点坐标(d.dd)："
        '
        'TxtLat
        '
        Me.TxtLat.Location = New System.Drawing.Point(153, 155)
        Me.TxtLat.Name = "TxtLat"
        Me.TxtLat.Size = New System.Drawing.Size(96, 21)
        Me.TxtLat.TabIndex = 4
        Me.TxtLat.Text = "28.8741"
        '
        'TxtLon
        '
        Me.TxtLon.Location = New System.Drawing.Point(153, 108)
        Me.TxtLon.Name = "TxtLon"
        Me.TxtLon.Size = New System.Drawing.Size(99, 21)
        Me.TxtLon.TabIndex = 3
        Me.TxtLon.Text = "105.438"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(353, 365)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 30)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "初始显示级别："
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19"})
        Me.ComboBox1.Location = New System.Drawing.Point(154, 209)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(94, 20)
        Me.ComboBox1.TabIndex = 6
        Me.ComboBox1.Text = "15"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(83, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "切片地址："
        '
        'TextUrl
        '
        Me.TextUrl.Location = New System.Drawing.Point(154, 24)
        Me.TextUrl.Multiline = True
        Me.TextUrl.Name = "TextUrl"
        Me.TextUrl.Size = New System.Drawing.Size(312, 24)
        Me.TextUrl.TabIndex = 0
        Me.TextUrl.Text = "http://mapserver.jiangyin.gov.cn"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(60, 325)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(179, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "提示:此系统对应D_CGCS2000坐标"
        '
        'Tabcontrol1
        '
        Me.Tabcontrol1.Controls.Add(Me.Arcserver)
        Me.Tabcontrol1.Controls.Add(Me.Geoserver)
        Me.Tabcontrol1.Location = New System.Drawing.Point(276, 82)
        Me.Tabcontrol1.Name = "Tabcontrol1"
        Me.Tabcontrol1.SelectedIndex = 0
        Me.Tabcontrol1.Size = New System.Drawing.Size(241, 277)
        Me.Tabcontrol1.TabIndex = 12
        '
        'Arcserver
        '
        Me.Arcserver.Controls.Add(Me.LabelServiceType)
        Me.Arcserver.Controls.Add(Me.ComboBoxServiceType)
        Me.Arcserver.Controls.Add(Me.ComboBox3)
        Me.Arcserver.Controls.Add(Me.Label6)
        Me.Arcserver.Controls.Add(Me.Label5)
        Me.Arcserver.Location = New System.Drawing.Point(4, 22)
        Me.Arcserver.Name = "Arcserver"
        Me.Arcserver.Padding = New System.Windows.Forms.Padding(3)
        Me.Arcserver.Size = New System.Drawing.Size(233, 251)
        Me.Arcserver.TabIndex = 0
        Me.Arcserver.Text = "Rest格式"
        Me.Arcserver.UseVisualStyleBackColor = True
        '
        'LabelServiceType
        '
        Me.LabelServiceType.AutoSize = True
        Me.LabelServiceType.Location = New System.Drawing.Point(21, 102)
        Me.LabelServiceType.Name = "LabelServiceType"
        Me.LabelServiceType.Size = New System.Drawing.Size(53, 12)
        Me.LabelServiceType.TabIndex = 10
        Me.LabelServiceType.Text = "数据类型"
        '
        'ComboBoxServiceType
        '
        Me.ComboBoxServiceType.FormattingEnabled = True
        Me.ComboBoxServiceType.Location = New System.Drawing.Point(24, 69)
        Me.ComboBoxServiceType.Name = "ComboBoxServiceType"
        Me.ComboBoxServiceType.Size = New System.Drawing.Size(172, 20)
        Me.ComboBoxServiceType.TabIndex = 5
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"/arcgis/rest/services/", "/RemoteRest/services/", "/imap/iMapServer/"})
        Me.ComboBox3.Location = New System.Drawing.Point(20, 157)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(176, 20)
        Me.ComboBox3.TabIndex = 8
        Me.ComboBox3.Text = "/arcgis/rest/services/"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "服务器字段"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "服务种类"
        '
        'Geoserver
        '
        Me.Geoserver.Controls.Add(Me.Label8)
        Me.Geoserver.Controls.Add(Me.Label7)
        Me.Geoserver.Controls.Add(Me.ComboBox2)
        Me.Geoserver.Location = New System.Drawing.Point(4, 22)
        Me.Geoserver.Name = "Geoserver"
        Me.Geoserver.Padding = New System.Windows.Forms.Padding(3)
        Me.Geoserver.Size = New System.Drawing.Size(233, 251)
        Me.Geoserver.TabIndex = 1
        Me.Geoserver.Text = "WMS格式"
        Me.Geoserver.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(197, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "注意：该选项下不需输入""切片地址"""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "选择服务"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"无锡市", "待添加"})
        Me.ComboBox2.Location = New System.Drawing.Point(34, 47)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(135, 20)
        Me.ComboBox2.TabIndex = 0
        Me.ComboBox2.Text = "选择地址"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(60, 353)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "QQ:12345678"
        '
        'VipNetSelect
        '
        Me.VipNetSelect.FormattingEnabled = True
        Me.VipNetSelect.Items.AddRange(New Object() {"泸州市", "四川省"})
        Me.VipNetSelect.Location = New System.Drawing.Point(152, 56)
        Me.VipNetSelect.Name = "VipNetSelect"
        Me.VipNetSelect.Size = New System.Drawing.Size(314, 20)
        Me.VipNetSelect.TabIndex = 2
        Me.VipNetSelect.Text = "选择定制项"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(81, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "定制地址："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.VipRadioSel)
        Me.GroupBox1.Controls.Add(Me.TxtRadioSel)
        Me.GroupBox1.Location = New System.Drawing.Point(476, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(106, 74)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选定地址模式"
        '
        'VipRadioSel
        '
        Me.VipRadioSel.AutoSize = True
        Me.VipRadioSel.Location = New System.Drawing.Point(6, 48)
        Me.VipRadioSel.Name = "VipRadioSel"
        Me.VipRadioSel.Size = New System.Drawing.Size(71, 16)
        Me.VipRadioSel.TabIndex = 19
        Me.VipRadioSel.Text = "定制模式"
        Me.VipRadioSel.UseVisualStyleBackColor = True
        '
        'TxtRadioSel
        '
        Me.TxtRadioSel.AutoSize = True
        Me.TxtRadioSel.Location = New System.Drawing.Point(6, 20)
        Me.TxtRadioSel.Name = "TxtRadioSel"
        Me.TxtRadioSel.Size = New System.Drawing.Size(71, 16)
        Me.TxtRadioSel.TabIndex = 18
        Me.TxtRadioSel.Text = "输入模式"
        Me.TxtRadioSel.UseVisualStyleBackColor = True
        '
        'SetLonLat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 407)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.VipNetSelect)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Tabcontrol1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextUrl)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TxtLat)
        Me.Controls.Add(Me.TxtLon)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "SetLonLat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "中心点坐标"
        Me.Tabcontrol1.ResumeLayout(False)
        Me.Arcserver.ResumeLayout(False)
        Me.Arcserver.PerformLayout()
        Me.Geoserver.ResumeLayout(False)
        Me.Geoserver.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtLat As System.Windows.Forms.TextBox
    Friend WithEvents TxtLon As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Tabcontrol1 As System.Windows.Forms.TabControl
    Friend WithEvents Arcserver As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Geoserver As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents VipNetSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents VipRadioSel As System.Windows.Forms.RadioButton
    Friend WithEvents TxtRadioSel As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxServiceType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelServiceType As System.Windows.Forms.Label
End Class
