' Stand-in for the FileDialogExtenders library (no package registry serves it): the enums of its
' Win32Types namespace that the program sets.
Namespace Win32Types

''' <summary>
''' How the dialog lists the folder's contents.
''' </summary>
Public Enum FolderViewMode
    ''' <summary>A plain list of names.</summary>
    [Default] = &H7028
End Enum

''' <summary>
''' The kind of file dialog the control is shown in.
''' </summary>
Public Enum FileDialogType
    ''' <summary>A save dialog: it asks before an existing file is replaced.</summary>
    SaveDlg = 0
End Enum

End Namespace
