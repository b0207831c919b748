Namespace SYVEZA
''' <summary>
''' Two FtInTextBox values side by side (rise | run, thickness | depth) with a drop-down button that
''' opens a PopupWindow listing FtInListItem pairs. Picking an item sets both values and raises
''' SelectedIndexChanged; leaving a box raises LeftLeave or RightLeave after the box has parsed its
''' text.
''' </summary>
Public Class FtInComboBox
    Inherits UserControl

    Private WithEvents LeftBox As New FtInTextBox
    Private WithEvents RightBox As New FtInTextBox
    Private WithEvents DropButton As New Label ' takes no focus, so opening the list leaves the boxes alone
    Private WithEvents List As New FtInListBox
    Private popup As PopupWindow

    Public Event SelectedIndexChanged As EventHandler
    Public Event LeftLeave As EventHandler
    Public Event RightLeave As EventHandler

    Public Sub New()
        MyBase.New()
        DropButton.Width = SystemInformation.VerticalScrollBarWidth
        List.IntegralHeight = False
        Me.Controls.AddRange({LeftBox, RightBox, DropButton})
        Me.Size = New Size(150, LeftBox.PreferredHeight)
    End Sub

#Region "Items and selection"

    ''' <summary>
    ''' The drop-down list's items.
    ''' </summary>
    Public ReadOnly Property Items() As FtInListBox.FtInListBoxItemCollection
        Get
            Return List.Items
        End Get
    End Property

    ''' <summary>
    ''' Setting it (as picking from the list does) puts the item's values into both boxes and raises
    ''' SelectedIndexChanged; -1 clears the selection and leaves the values. Typing into the boxes
    ''' keeps the index.
    ''' </summary>
    Public Property SelectedIndex() As Integer
        Get
            Return List.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            List.SelectedIndex = value
            If value >= 0 Then
                LeftValue = List.Items(value).LeftValue
                RightValue = List.Items(value).RightValue
            End If
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property LeftValue() As Single
        Get
            Return LeftBox.Value
        End Get
        Set(ByVal value As Single)
            LeftBox.Value = value
        End Set
    End Property

    Public Property RightValue() As Single
        Get
            Return RightBox.Value
        End Get
        Set(ByVal value As Single)
            RightBox.Value = value
        End Set
    End Property

#End Region

#Region "Formatting of both boxes"

    ''' <summary>
    ''' Applies a format setting to both boxes and shows their values in it.
    ''' </summary>
    Private Sub FormatBoth(ByVal setting As Action(Of FtInTextBox))
        For Each box In {LeftBox, RightBox}
            setting(box)
            box.Value = box.Value
        Next
    End Sub

    Public Property BaseUnits() As FtInConverter.BaseUnit
        Get
            Return LeftBox.BaseUnits
        End Get
        Set(ByVal value As FtInConverter.BaseUnit)
            FormatBoth(Sub(box) box.BaseUnits = value)
        End Set
    End Property

    Public Property DisplayUnits() As FtInConverter.FtInUnits
        Get
            Return LeftBox.DisplayUnits
        End Get
        Set(ByVal value As FtInConverter.FtInUnits)
            FormatBoth(Sub(box) box.DisplayUnits = value)
        End Set
    End Property

    Public Property DecimalPlaces() As Integer
        Get
            Return LeftBox.DecimalPlaces
        End Get
        Set(ByVal value As Integer)
            FormatBoth(Sub(box) box.DecimalPlaces = value)
        End Set
    End Property

    Public Property ShowUnits() As Boolean
        Get
            Return LeftBox.ShowUnits
        End Get
        Set(ByVal value As Boolean)
            FormatBoth(Sub(box) box.ShowUnits = value)
        End Set
    End Property

#End Region

#Region "Layout and drop-down"

    ''' <summary>
    ''' The boxes share the width left of the button.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim half = (ClientSize.Width - DropButton.Width) \ 2
        LeftBox.SetBounds(0, 0, half, ClientSize.Height)
        RightBox.SetBounds(half, 0, ClientSize.Width - DropButton.Width - half, ClientSize.Height)
        DropButton.SetBounds(ClientSize.Width - DropButton.Width, 0, DropButton.Width, ClientSize.Height)
    End Sub

    Private Sub DropButton_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles DropButton.Paint
        ControlPaint.DrawComboButton(e.Graphics, DropButton.ClientRectangle, ButtonState.Normal)
    End Sub

    ''' <summary>
    ''' Opens the list under the control, as wide as it and up to eight rows high. PopupWindow
    ''' takes its size from the list when made, so a new one is made each time; clearing the old
    ''' one's items first keeps the list from being disposed with it.
    ''' </summary>
    Private Sub DropButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DropButton.Click
        If popup IsNot Nothing Then
            popup.Items.Clear()
            popup.Dispose()
        End If
        List.Size = New Size(Width, Math.Max(1, Math.Min(List.Items.Count, 8)) * List.ItemHeight + 4)
        popup = New PopupWindow(List)
        popup.Font = Font
        popup.Show(Me, New Point(0, Height))
    End Sub

    Private Sub List_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles List.MouseClick
        Pick()
    End Sub

    Private Sub List_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles List.KeyDown
        If e.KeyCode = Keys.Enter Then Pick()
        If e.KeyCode = Keys.Escape Then popup.Close()
    End Sub

    ''' <summary>
    ''' PopupWindow does not close by itself when the user clicks elsewhere.
    ''' </summary>
    Private Sub List_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles List.LostFocus
        popup.Close()
    End Sub

    Private Sub Pick()
        popup.Close()
        If List.SelectedIndex >= 0 Then SelectedIndex = List.SelectedIndex
    End Sub

    Private Sub LeftBox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles LeftBox.Leave
        RaiseEvent LeftLeave(Me, e)
    End Sub

    Private Sub RightBox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles RightBox.Leave
        RaiseEvent RightLeave(Me, e)
    End Sub

#End Region

End Class
End Namespace
