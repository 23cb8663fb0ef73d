<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Index
    Inherits AntdUI.Window

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Index))
        Me.Button4 = New AntdUI.Button()
        Me.Label1 = New AntdUI.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button1 = New AntdUI.Button()
        Me.Button2 = New AntdUI.Button()
        Me.Button3 = New AntdUI.Button()
        Me.Label2 = New AntdUI.Label()
        Me.Dropdown1 = New AntdUI.Dropdown()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pageHeader1 = New AntdUI.PageHeader()
        Me.closeButton = New AntdUI.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageHeader1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(134, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Radius = 2
        Me.Button4.Size = New System.Drawing.Size(100, 24)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "切换网络版"
        Me.Button4.WaveSize = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(25, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(341, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "请使用确保手机和电脑在同一Wifi下，用手机扫码即可控制。"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.remoteQR
        Me.PictureBox1.Location = New System.Drawing.Point(48, 82)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(197, 82)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(120, 76)
        Me.ListBox1.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Button1.Location = New System.Drawing.Point(25, 242)
        Me.Button1.Name = "Button1"
        Me.Button1.Radius = 2
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "创建服务"
        Me.Button1.Type = AntdUI.TTypeMini.Success
        Me.Button1.WaveSize = 0
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Button2.Location = New System.Drawing.Point(136, 242)
        Me.Button2.Name = "Button2"
        Me.Button2.Radius = 2
        Me.Button2.Size = New System.Drawing.Size(100, 30)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "停止服务"
        Me.Button2.Type = AntdUI.TTypeMini.Warn
        Me.Button2.WaveSize = 0
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Button3.Location = New System.Drawing.Point(247, 242)
        Me.Button3.Name = "Button3"
        Me.Button3.Radius = 2
        Me.Button3.Size = New System.Drawing.Size(100, 30)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "最小化"
        Me.Button3.WaveSize = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(25, 198)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "选择网卡"
        '
        'Dropdown1
        '
        Me.Dropdown1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Dropdown1.Location = New System.Drawing.Point(96, 193)
        Me.Dropdown1.Name = "Dropdown1"
        Me.Dropdown1.Radius = 2
        Me.Dropdown1.Size = New System.Drawing.Size(100, 30)
        Me.Dropdown1.TabIndex = 9
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'pageHeader1
        '
        Me.pageHeader1.CancelButton = True
        Me.pageHeader1.CloseSize = 30
        Me.pageHeader1.Controls.Add(Me.closeButton)
        Me.pageHeader1.Controls.Add(Me.Button4)
        Me.pageHeader1.DividerShow = True
        Me.pageHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pageHeader1.Location = New System.Drawing.Point(0, 0)
        Me.pageHeader1.MaximizeBox = False
        Me.pageHeader1.MinimizeBox = False
        Me.pageHeader1.Name = "pageHeader1"
        Me.pageHeader1.Size = New System.Drawing.Size(400, 40)
        Me.pageHeader1.TabIndex = 25
        Me.pageHeader1.Text = "不坑遥控器 - 局域网版"
        '
        'closeButton
        '
        Me.closeButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.closeButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.closeButton.Ghost = True
        Me.closeButton.IconPosition = AntdUI.TAlignMini.None
        Me.closeButton.IconRatio = 1!
        Me.closeButton.IconSize = New System.Drawing.Size(20, 20)
        Me.closeButton.IconSvg = "PoweroffOutlined"
        Me.closeButton.Location = New System.Drawing.Point(365, 5)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Radius = 15
        Me.closeButton.Size = New System.Drawing.Size(30, 30)
        Me.closeButton.TabIndex = 22
        Me.closeButton.WaveSize = 0
        '
        'Index
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.pageHeader1)
        Me.Controls.Add(Me.Dropdown1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(9)
        Me.MaximumSize = New System.Drawing.Size(400, 300)
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "Index"
        Me.Resizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "不坑遥控器 - 局域网版"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageHeader1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As AntdUI.Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Button1 As AntdUI.Button
    Friend WithEvents Button2 As AntdUI.Button
    Friend WithEvents Button3 As AntdUI.Button
    Friend WithEvents Label2 As AntdUI.Label
    Friend WithEvents Dropdown1 As AntdUI.Dropdown
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Button4 As AntdUI.Button
    Private WithEvents pageHeader1 As AntdUI.PageHeader
    Private WithEvents closeButton As AntdUI.Button
End Class
