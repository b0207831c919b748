Imports Dialogs

''' <summary>
''' The activation wizard under Xvfb, going on with Next as the user would. The licence-server
''' stand-in, which refuses every code, listens on the endpoint's port: one test at a time with
''' LicensingTests.
''' </summary>
<Collection("Licence server")>
Public Class ActivationFormTests
    Implements IDisposable

    Private ReadOnly form As New ActivationForm()

    Public Sub New()
        form.Show()
        form.WizardControl1.NextPage()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyCodeIsRefusedWithAMessageAndThePageStays()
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
    End Sub

    <Fact>
    Public Sub MadeUpCodeIsRefusedByTheServerAndTheCopyStaysDemo()
        form.TextBoxActivationCode.Text = "MADE-UP-CODE"
        Using LicensingTests.StartServer()
            form.WizardControl1.NextPage()
        End Using
        Assert.Same(form.WizardPage3, form.WizardControl1.SelectedPage)
        Assert.Contains("invalid activation", form.TextBox3.Text)
        Assert.Equal("", Global.My.MySettings.Default.License)
    End Sub
End Class
