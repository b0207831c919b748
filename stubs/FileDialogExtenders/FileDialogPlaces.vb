' Stand-in for the FileDialogExtenders library (no package registry serves it): the shortcut places
' a dialog offers beside its folder list.
Namespace FileDialogExtenders

''' <summary>
''' Well-known folders that can be offered as shortcut places in a file dialog.
''' </summary>
Public NotInheritable Class FileDialogPlaces
    Public Shared ReadOnly Desktop As Environment.SpecialFolder = Environment.SpecialFolder.Desktop
    Public Shared ReadOnly Favorites As Environment.SpecialFolder = Environment.SpecialFolder.Favorites
    Public Shared ReadOnly MyDocuments As Environment.SpecialFolder = Environment.SpecialFolder.MyDocuments
    Public Shared ReadOnly MyComputer As Environment.SpecialFolder = Environment.SpecialFolder.MyComputer
    Public Shared ReadOnly Network As Environment.SpecialFolder = Environment.SpecialFolder.NetworkShortcuts

    ''' <summary>
    ''' Replaces the dialog's custom places with the given ones: special folders or folder paths.
    ''' A special folder that has no path on this machine is left out.
    ''' </summary>
    Public Shared Sub SetPlaces(ByVal dialog As FileDialog, ByVal places As Object())
        dialog.CustomPlaces.Clear()
        For Each place In places
            Dim path As String = If(TypeOf place Is Environment.SpecialFolder, Environment.GetFolderPath(DirectCast(place, Environment.SpecialFolder)), CStr(place))
            If path <> "" Then dialog.CustomPlaces.Add(path)
        Next
    End Sub
End Class

End Namespace
