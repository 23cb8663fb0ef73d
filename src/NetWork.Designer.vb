<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NetWork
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Button1 = New AntdUI.Button()
        Me.pageHeader1 = New AntdUI.PageHeader()
        Me.closeButton = New AntdUI.Button()
        Me.pageHeader1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.Button1.Location = New System.Drawing.Point(150, 135)
        Me.Button1.Name = "Button1"
        Me.Button1.Radius = 2
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "切换局域网版"
        Me.Button1.WaveSize = 0
        '
        'pageHeader1
        '
        Me.pageHeader1.Controls.Add(Me.closeButton)
        Me.pageHeader1.DividerShow = True
        Me.pageHeader1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pageHeader1.Name = "pageHeader1"
        Me.pageHeader1.Size = New System.Drawing.Size(400, 40)
        Me.pageHeader1.TabIndex = 25
        Me.pageHeader1.Text = "遥控器 - 网络版"
        '
        'closeButton
        '
        Me.closeButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.closeButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.closeButton.Ghost = True
        Me.closeButton.IconSize = New System.Drawing.Size(20, 20)
        Me.closeButton.IconSvg = "PoweroffOutlined"
        Me.closeButton.Location = New System.Drawing.Point(365, 5)
        Me.closeButton.Name = "closeButton"
        Me.closeButton.Size = New System.Drawing.Size(30, 30)
        Me.closeButton.TabIndex = 22
        '
        'NetWork
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.pageHeader1)
        Me.Controls.Add(Me.Button1)
        Me.Name = "NetWork"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "遥控器 - 网络版"
        Me.pageHeader1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As AntdUI.Button
    Private WithEvents pageHeader1 As AntdUI.PageHeader
    Private WithEvents closeButton As AntdUI.Button
End Class
