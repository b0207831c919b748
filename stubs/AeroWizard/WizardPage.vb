' Stand-in for the AeroWizard library (no package registry serves it): one page of a WizardControl.
Namespace AeroWizard

''' <summary>
''' A page of a WizardControl: a container for the page's controls, whose Text is shown as the
''' page's heading.
''' </summary>
Public Class WizardPage
    Inherits Panel

    ''' <summary>Raised when the page is shown.</summary>
    Public Event Initialize As EventHandler
    ''' <summary>Raised when the user leaves the page with Next or Finish, before the next page is chosen.</summary>
    Public Event Commit As EventHandler

    ''' <summary>
    ''' The page Next goes to; Nothing means the page after this one in Pages. A Commit handler
    ''' may set it; the page itself keeps the page shown.
    ''' </summary>
    Public Property NextPage As WizardPage

    Friend Sub OnInitialize()
        RaiseEvent Initialize(Me, EventArgs.Empty)
    End Sub

    Friend Sub OnCommit()
        RaiseEvent Commit(Me, EventArgs.Empty)
    End Sub
End Class
End Namespace
