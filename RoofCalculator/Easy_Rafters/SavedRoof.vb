' SavedRoof stores one roof project's inputs and computed parts as public read-write properties,
' and converts the whole object to and from an XML string with XmlSerializer. Serialize writes the
' current instance to a string, and the shared Deserialize builds a new instance from such a
' string. The XML element names come from the property names, so renaming or removing a property
' stops older saved strings from filling it. Properties that a string does not contain keep their
' default values after loading.
Imports System.IO
Imports System.Xml.Serialization
Imports Roof_Library
Imports Roof_Library.RoofBase

Namespace Easy_Rafters
''' <summary>
''' XmlSerializer does not need the Serializable attribute. It relies on the public parameterless
''' constructor and the public read-write properties instead.
''' </summary>
<Serializable()> Public Class SavedRoof



#Region "Properties"

    Public Property Units As Roof_Library.RoofBase.Unit
    Public Property SlopeMode As Roof_Library.Slope.SlopeMode
    Public Property RoofType As String
    Public Property ProjectTitle As String
    Public Property Width As Single
    Public Property MinorWidth As Single
    Public Property FrontSpan As Single
    Public Property RearSpan As Single
    Public Property AltWidth As Single
    ''' <summary>
    ''' Each Slope, rafter and Lumber property is written as a nested element built from that
    ''' object's own public members. A property left as Nothing is left out of the output and is
    ''' still Nothing after loading.
    ''' </summary>
    Public Property Slope As Slope
    Public Property AltSlope As Slope
    Public Property RearSlope As Slope
    Public Property HipEndSlope As Slope
    Public Property UnderRoofSlope As Slope
    Public Property UpperSlope As Slope
    Public Property LowerSlope As Slope
    Public Property Overhang As Single
    Public Property RearOverhang As Single
    Public Property AltOverhang As Single
    Public Property MakeOverhangsEqual As Boolean
    Public Property HeelLocked As Boolean
    Public Property Heel As Single
    Public Property RearHeel As Single
    Public Property RearHeelLocked As Boolean
    Public Property AltHeelLocked As Boolean
    Public Property AltHeel As Single
    Public Property SeatLocked As Boolean
    Public Property Seat As Single
    Public Property RearSeat As Single
    Public Property RearSeatLocked As Boolean
    Public Property AltSeatLocked As Boolean
    Public Property AltSeat As Single
    Public Property KneeWall As Boolean
    Public Property KneewallSetback As Single
    Public Property AltKneewall As Boolean
    Public Property AltKneewallSetback As Single
    Public Property FrontKneeWall As Boolean
    Public Property FrontKneewallSetback As Single
    Public Property RearKneeWall As Boolean
    Public Property RearKneewallSetback As Single
    Public Property CommonRafter As CommonRafter
    Public Property CommonRafterMajor As CommonRafter
    Public Property CommonRafterMinor As CommonRafter
    Public Property FrontRafter As CommonRafter
    Public Property RearRafter As CommonRafter
    Public Property BayHipRafter As BayHipRafter
    Public Property HipRafter As HipRafter
    Public Property HipEndCommonRafter As CommonRafter
    Public Property PolygonHipRafter As PolygonHipRafter
    Public Property BayLedgerRafter As BayLedgerRafter
    Public Property BlindValleyJackRafter As BlindValleyJackRafter
    Public Property BlindValleyPlate As BlindValleyPlate
    Public Property BlindValleyRidge As BlindValleyRidge
    Public Property ValleyJackRafter As ValleyJackRafter
    Public Property ShortValleyRafter As ValleyRafter
    Public Property LongValleyRafter As ValleyRafter
    Public Property UpperRafter As GambrelUpperRafter
    Public Property LowerRafter As GambrelLowerRafter
    Public Property HipJackRafterMain As HipJackRafter
    Public Property HipJackRafterHipEnd As HipJackRafter
    Public Property PolygonJackRafter As HipJackRafter
    Public Property FasciaBoard As Lumber
    Public Property RearFasciaBoard As Lumber
    Public Property UpperFasciaBoard As Lumber
    Public Property AltFascia As Lumber
    Public Property RidgeBoard As Lumber
    Public Property Ridge As BlindValleyRidge
    Public Property Ledger As Lumber
    Public Property BayCenterLedger As BayCenterLedger
    Public Property FasciaType As FasciaCut
    Public Property Correction As HipRoof.HipCorrection
    Public Property Spacing As Single
    Public Property GambrelType As GambrelRoof.GambrelType
    Public Property GambrelJointType As GambrelRoof.GambrelJointType
    Public Property Purlin As Lumber
    Public Property UpperHeight As Single
    Public Property UpperWidth As Single
    Public Property UpperSlopeLocked As Boolean
    Public Property LowerWidth As Single
    Public Property LowerHeight As Single
    Public Property LowerHeightLocked As Boolean
    Public Property LowerSlopeLocked As Boolean

    'Polygon
    Public Property NumberOfSides As Integer
    Public Property InnerDiameter As Single
    Public Property OuterDiameter As Single
    Public Property Projection As Single

    'Segmental
    Public Property BayAngle As Single
    ''' <summary>
    ''' Nullable values let a missing value stay distinct from zero across a save and load.
    ''' </summary>
    Public Property LastCommon As Single?
    Public Property LastCommonMinor As Single?

    'Multiple Pitch
    Public Property OCFromRidge As Boolean
    Public Property OCFromIntersect As Boolean
    Public Property IncludeOverhang As Boolean


#End Region

#Region "Constructors"
    ''' <summary>
    ''' XmlSerializer creates the object through this public parameterless constructor during
    ''' Deserialize, so it must stay if other constructors are added.
    ''' </summary>
    Public Sub New()
        'Intentionally left blank
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' The result starts with an XML declaration. Because StringWriter reports UTF-16, the
    ''' declaration names utf-16 whatever encoding is later used to store the string.
    ''' </summary>
    Public Function Serialize() As String
        Dim serializer As New XmlSerializer(GetType(SavedRoof))

        ' Codes for the serialized object
        Using writer As New StringWriter()
            ' All public read-write properties are written, including nested objects, in the order
            ' they are declared.
            serializer.Serialize(writer, Me)
            ' The text is read before the writer is closed, because the writer's contents are
            ' needed for the result.
            Dim result = writer.ToString()
            writer.Close()
            Return result
        End Using

    End Function

    ''' <summary>
    ''' Malformed XML, or a root element other than SavedRoof, makes the serializer throw
    ''' InvalidOperationException. A Nothing value makes the StringReader constructor throw
    ''' ArgumentNullException.
    ''' </summary>
    Public Shared Function Deserialize(ByVal value As String) As SavedRoof
        ' Codes for the deserialized object
        Dim serializer As New XmlSerializer(GetType(SavedRoof))
        Dim reader As New StringReader(value)

        Using reader
            ' Deserialize returns Object, so a cast is needed. The serializer was built for
            ' SavedRoof, so the result is that type.
            Dim report = CType(serializer.Deserialize(reader), SavedRoof)
            reader.Close()
            Return report
        End Using
    End Function
#End Region

End Class


End Namespace
