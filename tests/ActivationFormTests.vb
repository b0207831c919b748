''' <summary>
''' The activation wizard under Xvfb, going on with Next as the user would, against the
''' licence-server stand-in (LicensingTests), which refuses every code.
''' </summary>
Public Class ActivationFormTests
    <Fact>
    Public Sub EmptyCodeIsRefusedWithAMessageAndThePageStays()
        Using form As New ActivationForm()
            form.Show()
            form.WizardControl1.NextPage()
            Dim messages = 0
            Using closer As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler closer.Tick, Sub()
                                            For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                                messages += 1
                                                box.Close()
                                            Next
                                        End Sub
                form.WizardControl1.NextPage()
            End Using
            Assert.Equal(1, messages)
            Assert.Same(form.WizardPage1, form.WizardControl1.SelectedPage)
        End Using
    End Sub

    ''' <summary>
    ''' The window offers its wizard to a demo copy when shown; the server's refusal is shown and
    ''' after Finish the window is still a demo.
    ''' </summary>
    <Fact>
    Public Sub MadeUpCodeIsRefusedByTheServerAndTheCopyStaysDemo()
        Dim result As String = Nothing
        Using window As New RoofCalculatorForm(), server = LicensingTests.StartServer(), driver As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler driver.Tick, Sub()
                                        Dim wizard = Application.OpenForms.OfType(Of ActivationForm)().FirstOrDefault()
                                        If wizard Is Nothing Then Return
                                        driver.Stop()
                                        wizard.WizardControl1.NextPage()
                                        wizard.TextBoxActivationCode.Text = "MADE-UP-CODE"
                                        wizard.WizardControl1.NextPage()
                                        result = wizard.TextBox3.Text
                                        wizard.WizardControl1.NextPage()
                                    End Sub
            window.Show()
            Assert.Contains("invalid activation", result)
            Assert.EndsWith("Demo", window.Text)
            Assert.Equal("", Global.My.MySettings.Default.License)
        End Using
    End Sub
End Class
