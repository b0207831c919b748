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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WizardControl1 = New AeroWizard.WizardControl()
        Me.WizardPage0 = New AeroWizard.WizardPage()
        Me.LabelDemo = New System.Windows.Forms.Label()
        Me.WizardPage1 = New AeroWizard.WizardPage()
        Me.LabelActivationCode = New System.Windows.Forms.Label()
        Me.TextBoxActivationCode = New System.Windows.Forms.TextBox()
        Me.WizardPage2 = New AeroWizard.WizardPage()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.WizardPage3 = New AeroWizard.WizardPage()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.WizardPage0.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.Location = New System.Drawing.Point(0, 0)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.Add(Me.WizardPage0)
        Me.WizardControl1.Pages.Add(Me.WizardPage1)
        Me.WizardControl1.Pages.Add(Me.WizardPage2)
        Me.WizardControl1.Pages.Add(Me.WizardPage3)
        Me.WizardControl1.Size = New System.Drawing.Size(484, 301)
        Me.WizardControl1.TabIndex = 0
        '
        'WizardPage0
        '
        Me.WizardPage0.Controls.Add(Me.LabelDemo)
        Me.WizardPage0.Name = "WizardPage0"
        Me.WizardPage0.Text = "Demo version"
        '
        'LabelDemo
        '
        Me.LabelDemo.Location = New System.Drawing.Point(20, 12)
        Me.LabelDemo.Name = "LabelDemo"
        Me.LabelDemo.Size = New System.Drawing.Size(440, 120)
        Me.LabelDemo.TabIndex = 0
        '
        'WizardPage1
        '
        Me.WizardPage1.Controls.Add(Me.LabelActivationCode)
        Me.WizardPage1.Controls.Add(Me.TextBoxActivationCode)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Text = "Activation code"
        '
        'LabelActivationCode
        '
        Me.LabelActivationCode.Location = New System.Drawing.Point(20, 12)
        Me.LabelActivationCode.Name = "LabelActivationCode"
        Me.LabelActivationCode.Size = New System.Drawing.Size(440, 36)
        Me.LabelActivationCode.TabIndex = 0
        Me.LabelActivationCode.Text = "Enter the activation code you received with your purchase:"
        '
        'TextBoxActivationCode
        '
        Me.TextBoxActivationCode.Location = New System.Drawing.Point(20, 52)
        Me.TextBoxActivationCode.Name = "TextBoxActivationCode"
        Me.TextBoxActivationCode.Size = New System.Drawing.Size(440, 20)
        Me.TextBoxActivationCode.TabIndex = 1
        '
        'WizardPage2
        '
        Me.WizardPage2.Controls.Add(Me.LabelPassword)
        Me.WizardPage2.Controls.Add(Me.TextBoxPassword)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Text = "Password"
        '
        'LabelPassword
        '
        Me.LabelPassword.Location = New System.Drawing.Point(20, 12)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(440, 36)
        Me.LabelPassword.TabIndex = 0
        Me.LabelPassword.Text = "This activation code needs its password:"
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(20, 52)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(440, 20)
        Me.TextBoxPassword.TabIndex = 1
        Me.TextBoxPassword.UseSystemPasswordChar = True
        '
        'WizardPage3
        '
        Me.WizardPage3.Controls.Add(Me.TextBox3)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Text = "Result"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(20, 12)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(440, 120)
        Me.TextBox3.TabIndex = 0
        '
        'ActivationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 301)
        Me.Controls.Add(Me.WizardControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ActivationForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Activate Roof Calculator"
        Me.WizardPage0.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage1.PerformLayout()
        Me.WizardPage2.ResumeLayout(False)
        Me.WizardPage2.PerformLayout()
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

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
