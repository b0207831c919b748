Namespace Dialogs
''' <summary>
''' A text shown in a list and the value it stands for (DisplayMember "Text", ValueMember "Value").
''' </summary>
Public Class ListItem
    Public Sub New(ByVal text As String, ByVal value As Object)
        Me.Text = text
        Me.Value = value
    End Sub

    Public Property Text As String
    Public Property Value As Object

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
End Namespace
