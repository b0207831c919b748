' Stand-in for the AeroWizard library (no package registry serves it): a wizard control showing one
' page at a time, with Back, Next (Finish on the last page) and Cancel buttons.
Namespace AeroWizard

''' <summary>
''' Shows one page of Pages at a time, the first when the control is created. Next raises the page's
''' Commit, then shows its NextPage (or the page after it) and raises that page's Initialize; on
''' the last page the button reads Finish and only commits the page. Back returns to the page shown
''' before; Cancel closes the form the control is on.
''' </summary>
Public Class WizardControl
    Inherits UserControl

    Private ReadOnly mHeading As New Label With {.Dock = DockStyle.Top, .Height = 36, .Padding = New Padding(8, 0, 0, 0), .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly mBack As New Button With {.Text = "< Back", .Enabled = False}
    Private ReadOnly mNext As New Button With {.Text = "Next >"}
    Private ReadOnly mCancel As New Button With {.Text = "Cancel"}
    Private ReadOnly mShown As New Stack(Of WizardPage)

    Public Sub New()
        Pages = New WizardPageCollection(Me)
        mHeading.Font = New Font(Font.FontFamily, 12)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange({mCancel, mNext, mBack})
        Controls.Add(buttons)
        Controls.Add(mHeading)
        AddHandler mBack.Click, AddressOf Back
        AddHandler mNext.Click, Sub() NextPage()
        AddHandler mCancel.Click, Sub() FindForm()?.Close()
    End Sub

    ''' <summary>The pages, in the order Next shows them.</summary>
    Public ReadOnly Property Pages As WizardPageCollection

    ''' <summary>The page shown.</summary>
    Public ReadOnly Property SelectedPage As WizardPage

    ''' <summary>
    ''' Commits the page shown and shows the next one; stays when the page is its own NextPage or
    ''' is the last page.
    ''' </summary>
    Public Sub NextPage()
        Dim page = SelectedPage
        page.OnCommit()
        Dim following = If(page.NextPage, Pages.ElementAtOrDefault(Pages.IndexOf(page) + 1))
        If following Is Nothing OrElse following Is page Then Return
        mShown.Push(page)
        ShowPage(following)
    End Sub

    Private Sub Back()
        ShowPage(mShown.Pop())
    End Sub

    Private Sub ShowPage(page As WizardPage)
        If SelectedPage IsNot Nothing Then SelectedPage.Visible = False
        _SelectedPage = page
        page.Visible = True
        page.BringToFront()
        mHeading.Text = page.Text
        mBack.Enabled = mShown.Count > 0
        mNext.Text = If(page Is Pages.Last(), "Finish", "Next >")
        page.OnInitialize()
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If SelectedPage Is Nothing AndAlso Pages.Count > 0 Then ShowPage(Pages(0))
    End Sub

    ''' <summary>
    ''' The pages of a WizardControl; an added page fills the control below the heading, hidden
    ''' until it is shown.
    ''' </summary>
    Public Class WizardPageCollection
        Inherits Collection(Of WizardPage)

        Private ReadOnly mOwner As WizardControl

        Friend Sub New(owner As WizardControl)
            mOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, page As WizardPage)
            MyBase.InsertItem(index, page)
            page.Visible = False
            page.Dock = DockStyle.Fill
            mOwner.Controls.Add(page)
        End Sub
    End Class
End Class
End Namespace
