Namespace Dialogs
''' <summary>
''' Tab control that shows only its first pages: the design tab and one tab per member of the
''' current roof. Hidden pages are kept and come back in their first order.
''' </summary>
Public Class AppTabControl
    Inherits TabControl

    ''' <summary>Every page the control held when ShowPages first ran, in that order.</summary>
    Private ReadOnly mPages As New List(Of TabPage)

    ''' <summary>
    ''' Shows the first count pages and takes the others out of TabPages (kept, not disposed). A
    ''' selected page that goes hands the selection to the first page beforehand.
    ''' </summary>
    Public Sub ShowPages(ByVal count As Integer)
        If mPages.Count = 0 Then mPages.AddRange(TabPages.Cast(Of TabPage)())
        If SelectedIndex >= count Then SelectedIndex = 0
        SuspendLayout()
        For i = 0 To mPages.Count - 1
            If i >= count Then
                TabPages.Remove(mPages(i))
            ElseIf Not TabPages.Contains(mPages(i)) Then
                TabPages.Add(mPages(i))
            End If
        Next
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Hidden pages are no longer child controls, so they are disposed here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            For Each page In mPages.Where(Function(p) Not TabPages.Contains(p))
                page.Dispose()
            Next
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
