' A panel that sits inside a Windows save-file dialog and lets the user pick a drawing scale for
' DXF output. On load it fills a combo box with scales for the current Units (inches or
' millimetres) and selects the entry whose value equals DrawingScale. When the user commits a new
' choice, the chosen value is written back to DrawingScale. DrawingScale therefore serves as both
' the initial selection and the result.
Imports System.ComponentModel
Imports Dialogs
Imports FileDialogExtenders
Imports Win32Types

Namespace Easy_Rafters.CustomControls
Public Class DXFSaveDialogControl
    Inherits FileDialogControlBase

    Sub New()
        ' Inch is the default, set before designer initialization; callers may change Units before
        ' the control loads.
        Units = Drawing.GraphicsUnit.Inch
        InitializeComponent()
    End Sub

    Public Property DrawingScale As Integer

    Public Property Units As Drawing.GraphicsUnit

    Protected Overrides Sub OnPrepareMSDialog()
        MyBase.OnPrepareMSDialog()
        ' Only on Windows versions with a major version below 6 is the places bar replaced with
        ' these five folders.
        If System.Environment.OSVersion.Version.Major < 6 Then
            FileDialogPlaces.SetPlaces(Me.MSDialog, New Object() {FileDialogPlaces.Desktop, FileDialogPlaces.Favorites, FileDialogPlaces.MyDocuments,
                               FileDialogPlaces.MyComputer, FileDialogPlaces.Network})
        End If
        Me.FileDlgInitialDirectory = Application.StartupPath
    End Sub

    Private Sub OnControlResizing(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Keeps the combo box stretching with the control, less a fixed 309 pixels.
        Me.ComboBox1.Width = DirectCast(sender, DXFSaveDialogControl).Bounds.Width - 309
    End Sub

    Private Sub OnControlDisposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
    End Sub

    Private Sub OnControlLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Units = Drawing.GraphicsUnit.Inch Then
            ' Each inch value is 12 divided by its label: 12 / (1/4) = 48, 12 / (3/4) = 16, 12 /
            ' 1.5 = 8.
            ComboBox1.Items.Add(New ListItem("1/16", 192))
            ComboBox1.Items.Add(New ListItem("1/8", 96))
            ComboBox1.Items.Add(New ListItem("1/4", 48))
            ComboBox1.Items.Add(New ListItem("1/2", 24))
            ComboBox1.Items.Add(New ListItem("3/4", 16))
            ComboBox1.Items.Add(New ListItem("1", 12))
            ComboBox1.Items.Add(New ListItem("1 1/2", 8))
        ElseIf Units = Drawing.GraphicsUnit.Millimeter Then
            ' Millimetre entries use the label's own number as the value.
            ComboBox1.Items.Add(New ListItem("5", 5))
            ComboBox1.Items.Add(New ListItem("10", 10))
            ComboBox1.Items.Add(New ListItem("20", 20))
            ComboBox1.Items.Add(New ListItem("40", 40))
            ComboBox1.Items.Add(New ListItem("50", 50))
            ComboBox1.Items.Add(New ListItem("75", 75))
            ComboBox1.Items.Add(New ListItem("100", 100))
            ComboBox1.Items.Add(New ListItem("125", 125))
            ComboBox1.Items.Add(New ListItem("150", 150))
            ComboBox1.Items.Add(New ListItem("200", 200))
        End If

        ' First throws InvalidOperationException if no item matches, so DrawingScale must already
        ' equal a listed value; with any other Units the list stays empty.
        Dim defaultOne = ComboBox1.Items.OfType(Of ListItem).Where(Function(c) CInt(c.Value) = DrawingScale).First
        ComboBox1.SelectedItem = defaultOne
    End Sub

    Private Sub OnAnyControlChanged(ByVal sender As System.Windows.Forms.IWin32Window, ByVal filterIndex As Integer) Handles MyBase.EventFilterChanged
    End Sub

    Private Sub OnClosingDialog(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.EventClosingDialog
    End Sub

    Private Sub OnControlHelpRequested(ByVal sender As Object, ByVal e As HelpEventArgs) Handles Me.HelpRequested
    End Sub

    Private Sub OnComboboxChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only for user choices, so the programmatic selection made
        ' at load does not write back here.
        DrawingScale = CInt(DirectCast(ComboBox1.SelectedItem, ListItem).Value)
    End Sub

    Private Sub OnSelectedIndexChangedItem(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
    End Sub

End Class

End Namespace
