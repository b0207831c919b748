#If LICENSING = "ON" Then
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports LicenseUtil
Imports SYVEZA.LicenseActivator
Namespace Dialogs
Partial Public Class ActivationForm
    Inherits Form
    Private LicenseActivator As SYVEZA.LicenseActivator
    Public Sub New()
        InitializeComponent()
        LicenseActivator = Globals.LicenseActivator
        ' Initialize Wizard Control
        HandleStep1()

        ' HandleStep1 already ran above and runs again on Load.
        AddHandler Load, AddressOf HandleStep1
        ' Each step handler runs on the previous page's Commit and again on its own page's
        ' Initialize, so it must tolerate running twice.
        AddHandler WizardPage1.Initialize, AddressOf HandleStep1
        AddHandler WizardPage1.Commit, AddressOf HandleStep2
        AddHandler WizardPage2.Initialize, AddressOf HandleStep2
        AddHandler WizardPage2.Commit, AddressOf HandleStep3
        AddHandler WizardPage3.Initialize, AddressOf HandleStep3
        AddHandler WizardPage3.Commit, AddressOf HandleStep4
        AddHandler WizardPage0.Commit, AddressOf HandleStep1

    End Sub

    ''' <summary>The server's last answer: a licence string, or the name of a LicenseStatus.</summary>
    Private mResult As String

    ''' <summary>
    ''' Page 0 tells why this copy runs as a demo.
    ''' </summary>
    Private Sub HandleStep1()
        LabelDemo.Text = "This copy of " & My.Application.Info.Title & " runs as a demo: " &
            If(Settings.License = "", "no licence is stored on this computer.", "the stored licence is not valid on this computer.") &
            vbCrLf & vbCrLf & "Click Next to activate it with your activation code, or Cancel to go on with the demo."
    End Sub

    ''' <summary>
    ''' On page 1's Commit: refuses an empty code (the page stays: it is its own next page), else
    ''' sends the code and goes on to the password page when the server asks for one, else to the
    ''' result. On page 2's Initialize the code has been sent already.
    ''' </summary>
    Private Sub HandleStep2()
        If WizardControl1.SelectedPage IsNot WizardPage1 Then Return
        If TextBoxActivationCode.Text.Trim() = "" Then
            WizardPage1.NextPage = WizardPage1
            MessageBox.Show(Me, "Please enter your activation code.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        mResult = LicenseActivator.Activate(TextBoxActivationCode.Text.Trim())
        WizardPage1.NextPage = If(mResult = SYVEZA.LicenseStatus.NEED_PASSWORD.ToString(), WizardPage2, WizardPage3)
    End Sub

    ''' <summary>
    ''' Sends the code again with the password on page 2's Commit, and shows the answer: a licence
    ''' is stored for the window's licence check, a refusal leaves the copy a demo.
    ''' </summary>
    Private Sub HandleStep3()
        If WizardControl1.SelectedPage Is WizardPage2 Then mResult = LicenseActivator.Activate(TextBoxActivationCode.Text.Trim(), TextBoxPassword.Text)
        Dim status As SYVEZA.LicenseStatus
        If [Enum].TryParse(mResult, status) Then
            TextBox3.Text = "The activation was refused: " & mResult.Replace("_", " ").ToLower() & "." & vbCrLf & "This copy stays a demo."
        Else
            Settings.License = mResult
            TextBox3.Text = "The server issued a licence for this computer; it is stored."
        End If
    End Sub

    ''' <summary>
    ''' Finish closes the wizard.
    ''' </summary>
    Private Sub HandleStep4()
        Close()
    End Sub
End Class
End Namespace
#End If
