' FtInListItem holds a caption and two Single values, LeftValue and RightValue, plus an itemIndex
' that starts at -1 and is read through Index. Clone and the ISerializable pair (GetObjectData and
' the protected constructor) carry only the caption and the two values. A cloned or deserialized
' item therefore starts again with index -1. ToString returns the caption.
Imports System.ComponentModel
Imports System.Runtime.Serialization

Namespace SYVEZA

#Region "FtInListItem"
<Serializable(), DesignTimeVisible(False), ToolboxItem(False), DefaultProperty("Text"), TypeConverter(GetType(FtInListItemConverter))> _
Public Class FtInListItem
    Implements ICloneable, ISerializable
    Dim _Text As String = String.Empty
    Dim _LeftValue, _RightValue As Single
    ''' <summary>
    ''' Public so outside code can assign it; Index only reads it, and -1 stays until something sets
    ''' it.
    ''' </summary>
    Public itemIndex As Integer = -1

    ''' <summary>
    ''' Both values keep the Single default of 0, as in New(Text).
    ''' </summary>
    Public Sub New()
        _Text = "New Item"
    End Sub

    Public Sub New(ByVal Text As String)
        _Text = Text
        _LeftValue = 0
        _RightValue = 0
    End Sub

    Public Sub New(ByVal Text As String, ByVal LeftValue As Single, ByVal RightValue As Single)
        _Text = Text
        _LeftValue = LeftValue
        _RightValue = RightValue
    End Sub

    <Browsable(False)> _
    Public ReadOnly Property Index() As Integer
        Get
            Return itemIndex
        End Get
    End Property

    <Localizable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property [Text]() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property LeftValue() As Single
        Get
            Return _LeftValue
        End Get
        Set(ByVal Value As Single)
            _LeftValue = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property RightValue() As Single
        Get
            Return _RightValue
        End Get
        Set(ByVal Value As Single)
            _RightValue = Value
        End Set
    End Property

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' itemIndex is not passed, so the copy reports Index -1 even if the source had a position.
        Return New FtInListItem(_Text, _LeftValue, _RightValue)
    End Function

    ''' <summary>
    ''' Reads back what GetObjectData stored.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' Keys must match GetObjectData exactly, including the lower-case v in Leftvalue and
        ' Rightvalue, or the Get calls throw for a missing entry.
        _Text = info.GetString("Text")
        _LeftValue = info.GetSingle("Leftvalue")
        _RightValue = info.GetSingle("Rightvalue")
    End Sub

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("Text", _Text)
        info.AddValue("Leftvalue", _LeftValue)
        info.AddValue("Rightvalue", _RightValue)
    End Sub

    Public Overrides Function ToString() As String
        Return _Text
    End Function

End Class
#End Region

End Namespace
