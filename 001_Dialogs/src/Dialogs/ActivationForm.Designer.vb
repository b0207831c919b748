#If LICENSING = "ON" Then
Namespace Dialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ActivationForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents WizardControl1 As AeroWizard.WizardControl
    Friend WithEvents WizardPage1 As AeroWizard.WizardPage
    Friend WithEvents WizardPage2 As AeroWizard.WizardPage
    Friend WithEvents WizardPage3 As AeroWizard.WizardPage
    Friend WithEvents TextBoxActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents WizardPage0 As AeroWizard.WizardPage
    Friend WithEvents LabelDemo As System.Windows.Forms.Label
    Friend WithEvents LabelActivationCode As System.Windows.Forms.Label
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
End Class
End Namespace
#End If
