' Stand-in for the FileDialogExtenders library (no package registry serves it): instead of hooking
' the Windows file dialog, the control is shown in a small window whose Save button opens MSDialog,
' Mono's own save dialog, for the folder and file name.
Namespace FileDialogExtenders

''' <summary>
''' Where the control stands beside the dialog; the stand-in always puts it above its buttons.
''' </summary>
Public Enum AddonWindowLocation
    Right = 1
End Enum

''' <summary>
''' A user control shown with a file dialog. MSDialog holds the dialog's settings (Filter,
''' DefaultExt, FileName, Title ...) and, after ShowDialog returns OK, the chosen FileName.
''' </summary>
Public Class FileDialogControlBase
    Inherits UserControl

    Private ReadOnly mDialog As New SaveFileDialog()

    ''' <summary>Raised when the user picks another file type; Mono's dialog does not tell, so never.</summary>
    Public Event EventFilterChanged(ByVal sender As IWin32Window, ByVal filterIndex As Integer)
    ''' <summary>Raised when the user accepts a file name; setting Cancel keeps the dialog open.</summary>
    Public Event EventClosingDialog(ByVal sender As Object, ByVal e As CancelEventArgs)

    Public Sub New()
        AddHandler mDialog.FileOk, Sub(s, e) RaiseEvent EventClosingDialog(Me, e)
    End Sub

    ''' <summary>The settings of the dialog the control is shown with, and the chosen file name.</summary>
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
    ''' Runs before the dialog is shown, so an override can still change MSDialog and the FileDlg
    ''' properties. The base does nothing.
    ''' </summary>
    Protected Overridable Sub OnPrepareMSDialog()
    End Sub

    ''' <summary>
    ''' Shows this control with Save and Cancel buttons; Save opens MSDialog, and a file chosen
    ''' there (MSDialog.FileName, the full path) closes both with OK. The control is taken out of
    ''' the window again, so the caller still owns and disposes it.
    ''' </summary>
    Public Overloads Function ShowDialog(Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        OnPrepareMSDialog()
        If FileDlgInitialDirectory <> "" Then mDialog.InitialDirectory = FileDlgInitialDirectory
        Using dlg As New Form() With {.Text = If(mDialog.Title <> "", mDialog.Title, "Save As"), .ClientSize = New Size(Width, Height + 34), _
                .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent}
            Dim save As New Button() With {.Text = "Save...", .Location = New Point(Width - 164, Height + 4)}
            Dim cancel As New Button() With {.Text = "Cancel", .Location = New Point(Width - 82, Height + 4), .DialogResult = DialogResult.Cancel}
            AddHandler save.Click, Sub() If mDialog.ShowDialog(dlg) = DialogResult.OK Then dlg.DialogResult = DialogResult.OK
            dlg.Controls.AddRange(New Control() {Me, save, cancel})
            dlg.AcceptButton = save
            dlg.CancelButton = cancel
            Try
                Return dlg.ShowDialog(owner)
            Finally
                dlg.Controls.Remove(Me)
            End Try
        End Using
    End Function
End Class

End Namespace
