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
End Class
End Namespace
#End If
