' A drop-down that hosts one control through a ToolStripControlHost, sized to that control, with
' no padding or margin and with system rendering. AutoClose is off, so it stays shown until code
' closes it. IsOpen follows the OnOpened and OnClosed overrides, and opening also moves focus to
' the hosted control.
Imports System.ComponentModel
Imports System.Drawing

Namespace SYVEZA
Public Class PopupWindow
    Inherits ToolStripDropDown

    Public Sub New(content As Control)
        Me.AutoSize = True
        Me.Padding = New Padding(0, 0, 0, 0)
        Me.Margin = New Padding(0, 0, 0, 0)
        Me.DoubleBuffered = True
        Me.ResizeRedraw = True
        Me.content = content
        Me.host = New ToolStripControlHost(content)

        Me.RenderMode = ToolStripRenderMode.System
        Me.AutoClose = False

        host.AutoSize = False
        host.Size = content.Size
        ' The minimum and maximum widths are one pixel less than the content's width. For example,
        ' a 200 by 100 control gives limits of 199 by 100.
        Me.MinimumSize = New Size(content.Size.Width - 1, content.Size.Height)
        Me.MaximumSize = New Size(content.Size.Width - 1, content.Size.Height)
        Me.Size = New Size(content.Size.Width, content.Size.Height)
        content.Location = Point.Empty
        Items.Add(host)
    End Sub

    Dim host As ToolStripControlHost
    Dim content As Control

    Private _IsOpen As Boolean
    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return _IsOpen
        End Get
    End Property

    Protected Overrides Sub OnOpened(e As EventArgs)
        _IsOpen = True
        content.Focus()
        MyBase.OnOpened(e)
    End Sub

    Protected Overrides Sub OnClosed(e As ToolStripDropDownClosedEventArgs)
        _IsOpen = False
        MyBase.OnClosed(e)
    End Sub

End Class
End Namespace
