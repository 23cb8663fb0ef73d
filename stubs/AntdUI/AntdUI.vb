' Stands in for the AntdUI library, which is not to be had here: only the members that BKRemote2
' uses, on plain Windows Forms.

Public Enum TTypeMini
    [Default]
    Success
    Warn
End Enum

Public Enum TAlignMini
    None
End Enum

''' <summary>A borderless form: the program draws its own header and close button.</summary>
Public Class Window
    Inherits Form
    Public Property Resizable As Boolean

    Sub New()
        FormBorderStyle = FormBorderStyle.None
    End Sub
End Class

Public Class Button
    Inherits System.Windows.Forms.Button
    Public Property Radius As Integer
    Public Property WaveSize As Integer
    Public Property Type As TTypeMini
    Public Property Ghost As Boolean
    Public Property IconPosition As TAlignMini
    Public Property IconRatio As Single
    Public Property IconSize As Size
    Public Property IconSvg As String

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' A power sign stands for the icon of a button that has no text.
        If IconSvg <> "" AndAlso Text = "" Then
            Dim r As New Rectangle((Width - IconSize.Width) \ 2, (Height - IconSize.Height) \ 2, IconSize.Width, IconSize.Height)
            Using pen As New Pen(ForeColor, 2)
                e.Graphics.DrawArc(pen, r, -60, 300)
                e.Graphics.DrawLine(pen, r.X + r.Width \ 2, r.Y - 2, r.X + r.Width \ 2, r.Y + r.Height \ 2)
            End Using
        End If
    End Sub
End Class

Public Class Label
    Inherits System.Windows.Forms.Label
End Class

Public Class ValueEventArgs
    Inherits EventArgs
    Public ReadOnly Property Value As Object

    Sub New(value As Object)
        Me.Value = value
    End Sub
End Class

''' <summary>Shows its Text; a click lists Items, and picking one raises SelectedValueChanged.</summary>
Public Class Dropdown
    Inherits System.Windows.Forms.Button
    Public ReadOnly Property Items As New List(Of Object)
    Public Property Radius As Integer
    Public Event SelectedValueChanged(sender As Object, e As ValueEventArgs)

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Dim menu As New ContextMenuStrip()
        For Each item In Items
            menu.Items.Add(item.ToString(), Nothing, Sub() RaiseEvent SelectedValueChanged(Me, New ValueEventArgs(item)))
        Next
        menu.Show(Me, 0, Height)
    End Sub
End Class

''' <summary>A strip for the top of a window that shows its Text and holds child controls.</summary>
Public Class PageHeader
    Inherits Panel
    Public Property CancelButton As Boolean
    Public Property CloseSize As Integer
    Public Property DividerShow As Boolean
    Public Property MaximizeBox As Boolean
    Public Property MinimizeBox As Boolean

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        TextRenderer.DrawText(e.Graphics, Text, Font, New Point(12, (Height - Font.Height) \ 2), ForeColor)
        If DividerShow Then e.Graphics.DrawLine(SystemPens.ControlLight, 0, Height - 1, Width, Height - 1)
    End Sub
End Class
