' Stand-in for the FileDialogExtenders library (no package registry serves it): the save dialog
' a FileDialogControlBase is shown in: folder, places, the folder's files, file name and type.
Namespace FileDialogExtenders

''' <summary>
''' A plain save dialog built in code around the add-on control.
''' </summary>
Friend Class FileDialogForm
    Inherits Form

    Private ReadOnly mAddon As FileDialogControlBase
    Private ReadOnly mFolderBox As New TextBox() With {.Location = New Point(64, 4), .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
    Private ReadOnly mPlaces As New ListBox() With {.Dock = DockStyle.Left, .Width = 110, .IntegralHeight = False}
    Private ReadOnly mFiles As New ListView() With {.Dock = DockStyle.Fill, .View = View.List, .MultiSelect = False}
    Private ReadOnly mNameBox As New TextBox() With {.Location = New Point(90, 6), .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
    Private ReadOnly mTypeBox As New ComboBox() With {.Location = New Point(90, 34), .DropDownStyle = ComboBoxStyle.DropDownList, .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top}
    Private mFolder As String
    Private mPatterns As New List(Of String())

    Public Sub New(ByVal addon As FileDialogControlBase)
        mAddon = addon
        Dim ms As FileDialog = addon.MSDialog
        Text = If(ms.Title <> "", ms.Title, "Save As")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(Math.Max(600, addon.Width + If(addon.FileDlgStartLocation = AddonWindowLocation.Right, 330, 130)), 400)
        MinimizeBox = False
        ShowInTaskbar = False

        ' The panels start as wide as the form, so their anchored children keep their places.
        Dim top As New Panel() With {.Dock = DockStyle.Top, .Size = New Size(ClientSize.Width, 30)}
        Dim up As New Button() With {.Text = "Up", .Width = 50, .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        top.Controls.Add(New Label() With {.Text = "Save in:", .Location = New Point(6, 7), .AutoSize = True})
        mFolderBox.Width = ClientSize.Width - 130
        up.Location = New Point(ClientSize.Width - 58, 3)
        top.Controls.AddRange(New Control() {mFolderBox, up})

        Dim bottom As New Panel() With {.Dock = DockStyle.Bottom, .Size = New Size(ClientSize.Width, 64)}
        Dim ok As New Button() With {.Text = "Save", .Width = 80, .Location = New Point(ClientSize.Width - 88, 4), .Anchor = AnchorStyles.Right Or AnchorStyles.Top}
        Dim cancel As New Button() With {.Text = "Cancel", .Width = 80, .Location = New Point(ClientSize.Width - 88, 32), .Anchor = AnchorStyles.Right Or AnchorStyles.Top, .DialogResult = DialogResult.Cancel}
        mNameBox.Width = ClientSize.Width - 190
        mTypeBox.Width = ClientSize.Width - 190
        bottom.Controls.Add(New Label() With {.Text = "File name:", .Location = New Point(6, 9), .AutoSize = True})
        bottom.Controls.Add(New Label() With {.Text = "Save as type:", .Location = New Point(6, 37), .AutoSize = True})
        bottom.Controls.AddRange(New Control() {mNameBox, mTypeBox, ok, cancel})
        AcceptButton = ok
        CancelButton = cancel

        addon.Dock = If(addon.FileDlgStartLocation = AddonWindowLocation.Bottom, DockStyle.Bottom, DockStyle.Right)
        ' Docked controls are laid out from the last added, so the list (Fill) goes in first.
        Controls.AddRange(New Control() {mFiles, mPlaces, addon, bottom, top})
        For Each place In ms.CustomPlaces
            mPlaces.Items.Add(place.Path)
        Next
        mPlaces.Visible = mPlaces.Items.Count > 0

        Dim parts = If(ms.Filter, "").Split("|"c)
        For i = 0 To parts.Length - 2 Step 2
            mTypeBox.Items.Add(parts(i))
            mPatterns.Add(parts(i + 1).Split(";"c))
        Next
        If mPatterns.Count = 0 Then mPatterns.Add(New String() {"*"})
        mTypeBox.SelectedIndex = If(mTypeBox.Items.Count = 0, -1, Math.Min(Math.Max(ms.FilterIndex, 1), mTypeBox.Items.Count) - 1)

        Dim start = If(addon.FileDlgInitialDirectory <> "", addon.FileDlgInitialDirectory, ms.InitialDirectory)
        If ms.FileName <> "" Then
            mNameBox.Text = Path.GetFileName(ms.FileName)
            If Path.GetDirectoryName(ms.FileName) <> "" Then start = Path.GetDirectoryName(ms.FileName)
        End If
        ShowFolder(If(Directory.Exists(start), start, Environment.CurrentDirectory))

        AddHandler up.Click, Sub() ShowFolder(If(Path.GetDirectoryName(mFolder), mFolder))
        AddHandler mFolderBox.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter AndAlso Directory.Exists(mFolderBox.Text) Then ShowFolder(mFolderBox.Text)
        AddHandler mPlaces.SelectedIndexChanged, Sub() If mPlaces.SelectedItem IsNot Nothing Then ShowFolder(CStr(mPlaces.SelectedItem))
        AddHandler mFiles.SelectedIndexChanged, AddressOf FilesSelected
        AddHandler mFiles.ItemActivate, AddressOf FilesActivated
        AddHandler mTypeBox.SelectedIndexChanged, AddressOf TypeChanged
        AddHandler ok.Click, AddressOf OkClick
        AddHandler Shown, Sub() mNameBox.Focus()
    End Sub

    ''' <summary>
    ''' Lists the folder's subfolders (with a trailing separator) and the files that match the
    ''' selected file type.
    ''' </summary>
    Private Sub ShowFolder(ByVal folder As String)
        mFolder = Path.GetFullPath(folder)
        mFolderBox.Text = mFolder
        mFiles.BeginUpdate()
        mFiles.Items.Clear()
        Try
            For Each d In Directory.GetDirectories(mFolder).OrderBy(Function(x) x)
                mFiles.Items.Add(New ListViewItem(Path.GetFileName(d) & Path.DirectorySeparatorChar) With {.Tag = d})
            Next
            Dim patterns = mPatterns(Math.Max(mTypeBox.SelectedIndex, 0))
            For Each f In patterns.SelectMany(Function(p) Directory.GetFiles(mFolder, p.Trim())).Distinct().OrderBy(Function(x) x)
                mFiles.Items.Add(New ListViewItem(Path.GetFileName(f)))
            Next
        Catch ex As UnauthorizedAccessException
        End Try
        mFiles.EndUpdate()
    End Sub

    Private Sub FilesSelected(ByVal sender As Object, ByVal e As EventArgs)
        If mFiles.SelectedItems.Count = 1 AndAlso mFiles.SelectedItems(0).Tag Is Nothing Then mNameBox.Text = mFiles.SelectedItems(0).Text
    End Sub

    Private Sub FilesActivated(ByVal sender As Object, ByVal e As EventArgs)
        If mFiles.SelectedItems.Count <> 1 Then Return
        If mFiles.SelectedItems(0).Tag IsNot Nothing Then ShowFolder(CStr(mFiles.SelectedItems(0).Tag)) Else OkClick(sender, e)
    End Sub

    Private Sub TypeChanged(ByVal sender As Object, ByVal e As EventArgs)
        mAddon.MSDialog.FilterIndex = mTypeBox.SelectedIndex + 1
        ShowFolder(mFolder)
        mAddon.RaiseFilterChanged(Me, mTypeBox.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Accepts the typed name: a folder name opens that folder; a name without extension gets
    ''' DefaultExt; an existing file is replaced only after the user agrees.
    ''' </summary>
    Private Sub OkClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ms = mAddon.MSDialog
        Dim name = mNameBox.Text.Trim()
        If name = "" Then Return
        Dim full = Path.Combine(mFolder, name)
        If Directory.Exists(full) Then
            mNameBox.Text = ""
            ShowFolder(full)
            Return
        End If
        If Path.GetExtension(full) = "" AndAlso ms.AddExtension AndAlso ms.DefaultExt <> "" Then full &= "." & ms.DefaultExt.TrimStart("."c)
        If mAddon.FileDlgType = Win32Types.FileDialogType.SaveDlg AndAlso File.Exists(full) AndAlso _
            MessageBox.Show(Me, full & " already exists." & Environment.NewLine & "Do you want to replace it?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Return
        Dim closing As New CancelEventArgs()
        mAddon.RaiseClosingDialog(closing)
        If closing.Cancel Then Return
        ms.FileName = full
        DialogResult = DialogResult.OK
    End Sub
End Class

End Namespace
