' An owner-drawn, single-selection list box that holds FtInListItem entries, each with text and a
' left and a right single value. It paints the text left, right or centred according to
' ListAlignment. The nested item collection forwards its count, indexer, enumerator, insert,
' remove-at and clear calls through private helpers on the owning box to the base ListBox item
' list, so that list is the store behind Items. The selection is exposed three ways: as the item
' itself, as either of its two values, or as a new FtInListItemValuePair copy.
Imports System.ComponentModel
Imports System.Drawing

Namespace SYVEZA
<ToolboxBitmap(GetType(FtInListBox), "FTINLXW.BMP")>
<DefaultEvent("SelectedIndexChanged")>
<DefaultProperty("Items")>
Public Class FtInListBox
    Inherits ListBox

    Public Sub New()
        MyBase.New()
        Me.ListAlignment = HorizontalAlignment.Left
        ' Base DrawMode is set through MyBase because this class's DrawMode setter ignores
        ' assignments.
        MyBase.DrawMode = DrawMode.OwnerDrawFixed
        ' The collection must exist before any Items access, since the Items getter returns this
        ' field directly.
        mListFtInListBoxItems = New FtInListBoxItemCollection(Me)
        ' One selection at a time matches SelectedItem and the value properties, which all read a
        ' single SelectedIndex.
        MyBase.SelectionMode = SelectionMode.One
    End Sub

    ''' <summary>
    ''' A typed view over the owner's base item list, used as the public Items property. Its members
    ''' call back into the owning box rather than keeping their own entries.
    ''' </summary>
    Public Class FtInListBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of FtInListItem)

        Dim mListFtInListBox As FtInListBox = Nothing

        Public Sub New(owner As FtInListBox)
            mListFtInListBox = owner
        End Sub

        <Browsable(False)>
        Public Overloads ReadOnly Property Count() As Integer
            Get
                Return mListFtInListBox.ListBoxWinCount()
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Default Public Overloads Property Item(index As Integer) As FtInListItem
            Get
                Return mListFtInListBox.ListBoxWinItem(index)
            End Get
            Set(value As FtInListItem)
                mListFtInListBox.ListBoxWinItem(index) = value
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator
            Return mListFtInListBox.ListBoxWinEnumerator()
        End Function

        Public Function Contains(item As FtInListItem) As Boolean
            ' Membership is tested against the base ListBox list, the same store that the other
            ' members read and write.
            Return mListFtInListBox.ListBoxItems.Contains(item)
        End Function

        Public Overloads Sub Remove(item As FtInListItem)
            ' Removal by item reference is not supported, so callers remove by position through
            ' RemoveAt.
            Throw New NotSupportedException()
        End Sub

        Public Sub Insert(index As Integer, item As FtInListItem)
            mListFtInListBox.ListBoxWinInsert(index, item)
        End Sub

        Public Overloads Function Add(item As FtInListItem) As Integer
            ' Appends by inserting at the current count, so Add returns the new item's index. For
            ' example, with three items the new one goes to index 3 and 3 is returned.
            Return mListFtInListBox.ListBoxWinInsert(Me.Count, item)
        End Function

        Public Sub AddRange(items As FtInListItem())

            Dim e As System.Collections.IEnumerator = items.GetEnumerator()
            Dim cur As FtInListItem

            While e.MoveNext()
                cur = e.Current
                ' The count is read again before each insert, so a two-item array added to an
                ' empty list lands at 0, then 1, in array order.
                mListFtInListBox.ListBoxWinInsert(Me.Count, cur)
            End While

        End Sub

        Public Overloads Sub Clear()
            mListFtInListBox.ListBoxWinClear()
        End Sub

        Public Sub RemoveAt(index As Integer)
            mListFtInListBox.ListBoxWinRemove(index)
        End Sub

    End Class

    ''' <summary>
    ''' A plain holder for an item's two single values; the parameterless constructor starts both at
    ''' zero.
    ''' </summary>
    Public Class FtInListItemValuePair

        Public Sub New(LeftValue As Single, RightValue As Single)
            _leftValue = LeftValue
            _rightValue = RightValue
        End Sub

        Public Sub New()
            _leftValue = 0.0F
            _rightValue = 0.0F
        End Sub

        Private _leftValue As Single
        Public Property LeftValue() As Single
            Get
                Return _leftValue
            End Get

            Set(ByVal value As Single)
                _leftValue = value
            End Set
        End Property

        Private _rightValue As Single
        Public Property RightValue() As Single
            Get
                Return _rightValue
            End Get
            Set(ByVal value As Single)
                _rightValue = value
            End Set
        End Property

    End Class

    Private mListFtInListBoxItems As FtInListBoxItemCollection
    Private mListTextAlignment As HorizontalAlignment

    ''' <summary>
    ''' Assignments are ignored and the property is hidden from the designer, so the owner-draw
    ''' fixed mode from the constructor stays in force for OnDrawItem.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Overrides Property DrawMode() As DrawMode
        Get
            Return MyBase.DrawMode
        End Get
        Set(ByVal value As DrawMode)
        End Set
    End Property

    <Category("Behavior"), MergableProperty(False), Localizable(True), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    <Description("The items in the FtInListBox")>
    Public Overloads Property Items() As FtInListBoxItemCollection
        Get
            Return mListFtInListBoxItems
        End Get

        Set(value As FtInListBoxItemCollection)
            ' A null value is ignored. Otherwise the entries of the new collection are copied, and
            ' the base list is cleared and reloaded from the copy; this box keeps its own view.
            If (Not value Is Nothing) Then
                Dim entries As New List(Of FtInListItem)
                For Each cur As FtInListItem In value
                    entries.Add(cur)
                Next
                MyBase.Items.Clear()

                For Each cur As FtInListItem In entries
                    MyBase.Items.Add(cur)
                Next

            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposes the untyped base item list; Contains and the SelectedItem setter use it to test
    ''' membership.
    ''' </summary>
    Public ReadOnly Property ListBoxItems() As ListBox.ObjectCollection
        Get
            Return MyBase.Items
        End Get
    End Property

    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(True)>
    Public Property ListAlignment As HorizontalAlignment
        Get
            Return mListTextAlignment
        End Get
        Set(value As HorizontalAlignment)
            mListTextAlignment = value
        End Set
    End Property

    ''' <summary>
    ''' Paints one row: the background and focus rectangle first, then the item's text in the row's
    ''' fore colour at the row's top edge, placed by ListAlignment. At design time, row 0 shows the
    ''' control's Name instead.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(pe As DrawItemEventArgs)

        pe.DrawBackground()

        pe.DrawFocusRectangle()

        Dim dRect As Rectangle = pe.Bounds
        Dim textBrush As New SolidBrush(pe.ForeColor)
        If Not DesignMode() Then
            If pe.Index >= 0 Then
                ' Both bounds are checked because a draw call can carry -1 or an index past the
                ' list, for instance when the box is empty.
                If pe.Index < MyBase.Items.Count Then
                    Dim _item As FtInListItem = CType(MyBase.Items(pe.Index), FtInListItem)
                    Dim textInset As Integer = 2
                    If ListAlignment = HorizontalAlignment.Right Then
                        Dim sz As SizeF = pe.Graphics.MeasureString(_item.Text, Me.Font, Me.Width)
                        ' Right alignment: x = row right - measured width - inset. For example, a
                        ' right edge of 120 and a text width of 40 give 120 - 40 - 2 = 78.
                        pe.Graphics.DrawString(_item.Text, Me.Font, textBrush, dRect.Right - sz.Width - textInset, dRect.Top)
                    ElseIf ListAlignment = HorizontalAlignment.Left Then
                        pe.Graphics.DrawString(_item.Text, Me.Font, textBrush, dRect.Left + textInset, dRect.Top)
                    ElseIf ListAlignment = HorizontalAlignment.Center Then
                        Dim sz As SizeF = pe.Graphics.MeasureString(_item.Text, Me.Font, Me.Width)
                        ' Centring uses the control's Width, not the row bounds. For example, left
                        ' 0, width 100 and text width 40 give 0 + 50 - 20 = 30.
                        pe.Graphics.DrawString(_item.Text, Me.Font, textBrush, CSng(dRect.Left + Me.Width / 2 - sz.Width / 2), dRect.Top)
                    End If
                End If
            End If
        Else
            If pe.Index = 0 Then
                pe.Graphics.DrawString(Me.Name, pe.Font, textBrush, dRect.Left, dRect.Top)
            End If
        End If
        textBrush.Dispose()
        dRect = New Rectangle()
        ' Raises the DrawItem event after the built-in painting, so handlers draw over it.
        MyBase.OnDrawItem(pe)
    End Sub

    ''' <summary>
    ''' Gets the selected entry typed as FtInListItem, or Nothing when no entry is selected or the
    ''' entry is another type. Setting Nothing clears the selection, and a value not in the list is
    ''' ignored.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property SelectedItem() As FtInListItem
        Get
            If SelectedIndex > -1 Then
                Return ListBoxWinItem(SelectedIndex)
            Else
                Return Nothing
            End If
        End Get
        Set(value As FtInListItem)
            If value Is Nothing Then
                SelectedItems.Clear()
            Else
                If Me.ListBoxItems.Contains(value) Then
                    MyBase.SelectedItem = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 when nothing is selected, so a 0 result alone does not show whether an item is
    ''' selected; SelectedRightValue behaves the same way.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property SelectedLeftValue() As Single
        Get
            If SelectedItem Is Nothing Then
                Return 0.0F
            Else
                Return SelectedItem.LeftValue
            End If
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property SelectedRightValue() As Single
        Get
            If SelectedItem Is Nothing Then
                Return 0.0F
            Else
                Return SelectedItem.RightValue
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a new pair on every read from the selected item's values, so editing the pair leaves
    ''' the item unchanged. It is Nothing when no item is selected.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property SelectedValue() As FtInListItemValuePair
        Get
            If Not (SelectedItem Is Nothing) Then
                Return New FtInListItemValuePair(SelectedLeftValue, SelectedRightValue)

            Else
                Return Nothing
            End If
        End Get
    End Property

    Private Sub ListBox_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
    End Sub

    Private Sub ListBox_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
    End Sub

    Private Property ListBoxWinItem(index As Integer) As FtInListItem
        Get
            ' TryCast returns Nothing, rather than throwing, for an entry that is not an
            ' FtInListItem.
            Return TryCast(MyBase.Items(index), FtInListItem)
        End Get

        Set(value As FtInListItem)
            MyBase.Items(index) = value
        End Set
    End Property

    Private Function ListBoxWinEnumerator() As IEnumerator
        Return MyBase.Items.GetEnumerator()
    End Function

    Private Function ListBoxWinCount() As Integer
        Return MyBase.Items.Count
    End Function

    Private Function ListBoxWinInsert(insertIndex As Integer, item As FtInListItem) As Integer
        ' Stamps the item with its insert position, which is also returned as the result of Add.
        item.itemIndex = insertIndex
        MyBase.Items.Insert(insertIndex, item)
        Return insertIndex
    End Function
    Private Sub ListBoxWinRemove(index As Integer)
        MyBase.Items.RemoveAt(index)
    End Sub
    Private Sub ListBoxWinClear()
        MyBase.Items.Clear()
    End Sub

End Class
End Namespace
