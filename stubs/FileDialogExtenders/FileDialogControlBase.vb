' Stand-in for the FileDialogExtenders library (no package registry serves it): instead of hooking
' the Windows file dialog, the control is shown inside a save dialog of its own (FileDialogForm).
Namespace FileDialogExtenders

''' <summary>
''' Where the control stands beside the dialog's folder list.
''' </summary>
Public Enum AddonWindowLocation
    Right = 1
    Bottom = 2
End Enum

''' <summary>
''' A user control shown inside a file dialog. MSDialog holds the dialog's settings (Filter,
''' DefaultExt, FileName, Title ...) and, after ShowDialog returns OK, the chosen FileName.
''' </summary>
Public Class FileDialogControlBase
    Inherits UserControl

    Private ReadOnly mDialog As New SaveFileDialog()

    ''' <summary>Raised when the user picks another file type; filterIndex is one-based.</summary>
    Public Event EventFilterChanged(ByVal sender As IWin32Window, ByVal filterIndex As Integer)
    ''' <summary>Raised when the user accepts a file name; setting Cancel keeps the dialog open.</summary>
    Public Event EventClosingDialog(ByVal sender As Object, ByVal e As CancelEventArgs)

    ''' <summary>The settings of the dialog the control is shown in, and the chosen file name.</summary>
    <Browsable(False)> _
    Public ReadOnly Property MSDialog As FileDialog
        Get
            Return mDialog
        End Get
    End Property

    ''' <summary>The folder the dialog opens in; empty means MSDialog.InitialDirectory.</summary>
    Public Property FileDlgInitialDirectory As String = ""
    Public Property FileDlgDefaultViewMode As Win32Types.FolderViewMode = Win32Types.FolderViewMode.Default
    Public Property FileDlgStartLocation As AddonWindowLocation = AddonWindowLocation.Right
    Public Property FileDlgType As Win32Types.FileDialogType = Win32Types.FileDialogType.SaveDlg

    ''' <summary>
    ''' Runs before the dialog is built, so an override can still change MSDialog and the FileDlg
    ''' properties. The base does nothing.
    ''' </summary>
    Protected Overridable Sub OnPrepareMSDialog()
    End Sub

    ''' <summary>
    ''' Shows the dialog with this control inside it. On OK, MSDialog.FileName holds the full path.
    ''' The control is taken out of the dialog again, so the caller still owns and disposes it.
    ''' </summary>
    Public Overloads Function ShowDialog(Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        OnPrepareMSDialog()
        Using dlg As New FileDialogForm(Me)
            Try
                Return dlg.ShowDialog(owner)
            Finally
                dlg.Controls.Remove(Me)
            End Try
        End Using
    End Function

    Friend Sub RaiseFilterChanged(ByVal sender As IWin32Window, ByVal filterIndex As Integer)
        RaiseEvent EventFilterChanged(sender, filterIndex)
    End Sub

    Friend Sub RaiseClosingDialog(ByVal e As CancelEventArgs)
        RaiseEvent EventClosingDialog(Me, e)
    End Sub
End Class

End Namespace
