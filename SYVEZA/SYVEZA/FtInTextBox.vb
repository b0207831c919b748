' A single-line TextBox keeps a Single in Value and shows it through its own FtInConverter, whose
' display settings the control's properties read and write. Setting Value formats the text at
' once. Typed text becomes a Value only when focus leaves, when OnLeave and OnLostFocus parse it
' with ParseFtInchString and write back the formatted form. Enter is turned into Tab, which moves
' focus and so triggers that step.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Security.Permissions
Namespace SYVEZA
<DefaultEvent("TextChanged"), DefaultProperty("Text"), ToolboxBitmap(GetType(FtInTextBox), "FTINTXT1.BMP")> Public Class FtInTextBox
    Inherits System.Windows.Forms.TextBox
    Private fic As New FtInConverter
    Private _Value As Single


    Public Sub New()
        MyBase.New()
        With Me.fic
            .BaseUnits = FtInConverter.BaseUnit.InchBase
            .ShowDash = True
            .ShowMMSeparator = False
            .ShowUnits = True
            .DecimalPlaces = 4
            .DisplayUnits = FtInConverter.FtInUnits.FractionalFeetInches
            .FractionalAccuracy = FtInConverter.Denominators.Sixteenth
        End With
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this hides units. ftinAcc is stored as a Denominators;
    ''' both enums use the numbers 1 to 64, so FtIn16 becomes Sixteenth.
    ''' </summary>
    Public Sub New(ByVal bu As FtInConverter.BaseUnit, ByVal ftinAcc As FtInConverter.FtInAccuracy, ByVal showDash As Boolean)
        MyBase.New()
        With Me.fic
            .BaseUnits = bu
            .ShowDash = showDash
            .ShowMMSeparator = False
            .ShowUnits = False
            .DecimalPlaces = 4
            .DisplayUnits = FtInConverter.FtInUnits.FractionalFeetInches
            .FractionalAccuracy = ftinAcc
        End With
    End Sub


#Region "New Non-Visual Properties"


    <Browsable(True)> _
    Public Property BaseUnits() As FtInConverter.BaseUnit
        Get
            Return Me.fic.BaseUnits
        End Get
        Set(ByVal Value As FtInConverter.BaseUnit)
            Me.fic.BaseUnits = Value
        End Set
    End Property

    Public Property DecimalPlaces() As Integer
        Get
            Return Me.fic.DecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            Me.fic.DecimalPlaces = Value
        End Set
    End Property

    Public Property DisplayUnits() As FtInConverter.FtInUnits
        Get
            Return Me.fic.DisplayUnits
        End Get
        Set(ByVal Value As FtInConverter.FtInUnits)
            Me.fic.DisplayUnits = Value
        End Set
    End Property

    Public Property FractionalValue() As FtInConverter.Denominators
        Get
            Return Me.fic.FractionalAccuracy
        End Get
        Set(ByVal Value As FtInConverter.Denominators)
            Me.fic.FractionalAccuracy = Value
        End Set
    End Property

    Public Property ShowDash() As Boolean
        Get
            Return Me.fic.ShowDash
        End Get
        Set(ByVal Value As Boolean)
            Me.fic.ShowDash = Value
        End Set
    End Property

    Public Property ShowMMSeparator() As Boolean
        Get
            Return Me.fic.ShowMMSeparator
        End Get
        Set(ByVal Value As Boolean)
            Me.fic.ShowMMSeparator = Value
        End Set
    End Property

    Public Property ShowUnits() As Boolean
        Get
            Return Me.fic.ShowUnits
        End Get
        Set(ByVal Value As Boolean)
            Me.fic.ShowUnits = Value
        End Set
    End Property

    Public Property Value() As Single
        Get
            Return Me._Value
        End Get
        Set(ByVal Value As Single)
            ' The field is set before formatting, so Value keeps the number given rather than the
            ' rounded text: 12.53 shows as 1 Feet-0 1/2 Inches with sixteenths, yet Value stays
            ' 12.53.
            Me._Value = Value
            Me.Text = Me.fic.FormatForDisplay(Me._Value)
        End Set
    End Property
#End Region

#Region "Unsupported Inherited Properties"

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Multiline is not supported")> _
    Overrides Property Multiline() As Boolean
        Get
            ' The setter resets the base to False before throwing, so the box stays single-line
            ' even if the exception is caught.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Multiline = False
            Throw New NotImplementedException("Multiline is not supported")
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Value is not touched here; while the user types it keeps the last number until focus leaves.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        'Will adjust the value of this control by formatting the data
        Me._Value = FtInConverter.ParseFtInchString(Me.Text)
        Me.Text = Me.fic.FormatForDisplay(Me._Value)
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ' Repeats the OnLostFocus step; for 1 Feet-6 1/2 Inches the second pass parses back to
        ' 18.5 and gives the same text.
        Me._Value = FtInConverter.ParseFtInchString(Me.Text)
        Me.Text = Me.fic.FormatForDisplay(Me._Value)
        'Call all OnLeave Attached Events
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Calls Parent's OnKeyPress Event
        'Will change the default enter key to tab when it is pressed
        If e.KeyChar = Chr(Keys.Enter) Then
            ' The Enter key press itself still reaches the base class after the Tab is queued.
            Call SendKeys.Send("{tab}")
        End If

        MyBase.OnKeyPress(e)
    End Sub
End Class
End Namespace
