' Declares the contract for a feet-and-inches drawing surface and the text attributes it uses, in
' two interfaces that implementing types fill in. IFtInDraw covers several concerns: measurement
' formatting typed by FtInConverter's nested enums, canvas and page geometry, position state,
' origin control, the drawing lifecycle, and line, shape, text, leader and dimension primitives.
' Its TextSettings property returns an ITextSettings, so text attributes are a separate object
' that can be saved and restored apart from the line settings. Geometry uses System.Drawing value
' types (PointF, RectangleF, Color), and DashStyle comes from Drawing2D.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace SYVEZA
#Region " Interfaces "

#Region " IFtInDraw "
    ''' <summary>
    ''' Defines the properties and methods associated with the primary Drawing Control.
    ''' </summary>
    ''' <remarks>See the actual FtInDraw class for remarks/comments</remarks>
    Public Interface IFtInDraw
        ''' <summary>
        ''' Read-only, so a caller can use the converter but cannot replace it through this
        ''' interface. The unit and accuracy properties below are typed by its nested enums.
        ''' </summary>
        ReadOnly Property FTInConverter As FtInConverter
        Property Destination As FtInDraw.DestinationType
        Property BaseUnits As FtInConverter.BaseUnit
        Property DecimalPlaces As Integer
        Property DisplayUnits As FtInConverter.FtInUnits
        Property FractionalAccuracy As FtInConverter.Denominators
        Property ShowDash As Boolean
        Property ShowMMSeparator As Boolean
        Property ShowUnits As Boolean
        Property BackColor As Color
        Property FillColor As Color
        ''' <summary>
        ''' Margin is a Single, while MarginBounds and PageBounds further down are integer
        ''' Rectangles. Setting one therefore cannot carry fractional values into the other without
        ''' conversion.
        ''' </summary>
        Property Margin As Single
        Property Landscape As Boolean
        ''' <summary>
        ''' ScreenScaleFactor can be set, but ScaleFactor below is read-only, so callers influence
        ''' scaling only through the writable members.
        ''' </summary>
        Property ScreenScaleFactor As Single
        Property Units As GraphicsUnit
        ''' <summary>
        ''' No setter is declared, so through this interface the mirrored state can only be read,
        ''' and MirrorX is the only mirroring action offered.
        ''' </summary>
        ReadOnly Property IsMirroredX As Boolean
        Sub MirrorX()
        Property Canvas As System.Drawing.Graphics
        ''' <summary>
        ''' CanvasBounds, CanvasWidthHeightRatio and DrawingBounds are read-only RectangleF or
        ''' Single values that callers cannot assign.
        ''' </summary>
        ReadOnly Property CanvasBounds As RectangleF
        ReadOnly Property CanvasWidthHeightRatio As Single
        ReadOnly Property DrawingBounds As RectangleF
        Property MarginBounds As Rectangle
        Property PageBounds As Rectangle
        ReadOnly Property ScaleFactor As Single
        Property EntryMode As FtInDraw.EntryModes
        ''' <summary>
        ''' The position is exposed both as separate X and Y and as a PointF. The single-point
        ''' DrawLine, DrawPolarLine and MoveToPointPolar overloads take no start point, so any start
        ''' they use must come from state the implementer holds.
        ''' </summary>
        Property CurrentX As Single
        Property CurrentY As Single
        Property CurrentPoint As PointF
        Property LastX As Single
        Property LastY As Single
        Property LastPoint As PointF
        ''' <summary>
        ''' Three coordinates plus LastPointIso hold the last isometric position, matching the X, Y,
        ''' Z arguments of DrawLineIsometric.
        ''' </summary>
        Property LastX3D As Single
        Property LastY3D As Single
        Property LastZ3D As Single
        Property LastPointIso As FtInDraw.PointFIso
        ''' <summary>
        ''' Nullable Singles and PointFs can be Nothing. Callers must test HasValue before reading
        ''' Value, or an InvalidOperationException is thrown.
        ''' </summary>
        Property MinX As Single?
        Property MinY As Single?
        Property MaxX As Single?
        Property MaxY As Single?
        Property MinPoint As PointF?
        Property MaxPoint As PointF?

        Property ProjectTitle As String

        ''' <summary>
        ''' Two overloads take the same offset either as one PointF or as separate X and Y deltas.
        ''' ResetOrigin takes no arguments.
        ''' </summary>
        Sub MoveOrigin(ByVal delta As PointF)
        Sub MoveOrigin(ByVal deltaX As Single, ByVal deltaY As Single)
        Sub ResetOrigin()

        ''' <summary>
        ''' Suspension can be changed either by assigning this property or by calling SuspendDrawing
        ''' and ResumeDrawing.
        ''' </summary>
        Property DrawingSuspended As Boolean
        Sub SuspendDrawing()
        Sub ResumeDrawing()
        Sub ClearDrawing()
        Sub NewDrawing()
        Sub EndDrawing()
        Sub PlayDrawing()

        Property LineWidth As Single
        Property LineDashStyle As DashStyle
        ''' <summary>
        ''' The dash pattern is a plain Single array. CalculateDashPattern builds one from a length,
        ''' which a caller can then assign here.
        ''' </summary>
        Property LineDashPattern As Single()
        Function CalculateDashPattern(ByVal length As Single) As Single()
        Property LineColor As Color
        ''' <summary>
        ''' Read-only companion to LineColor; it cannot be assigned through this interface.
        ''' </summary>
        ReadOnly Property LineColorPrevious As Color

        Sub DrawPoint(ByVal x As Single, ByVal y As Single, ByVal pointSize As Single)
        Sub DrawPoint(ByVal thisPoint As PointF, ByVal pointSize As Single)
        Sub DrawLine(ByVal endPoint As PointF)
        Sub DrawLine(ByVal x As Single, ByVal y As Single)
        Sub DrawLine(ByVal startPoint As PointF, ByVal endPoint As PointF)
        Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single)
        Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single, ByVal startX As Single, ByVal startY As Single)

        ''' <summary>
        ''' The angles and radius are Single, but notUsed and aspect are Long, so a fractional
        ''' aspect value cannot be passed through this signature. The result is a Long.
        ''' </summary>
        Function DrawArc(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal notUsed As Long, ByVal startAngle As Single, ByVal endAngle As Single, ByVal aspect As Long) As Long

        Sub DrawCircle(ByVal center As PointF, ByVal radius As Single)
        Sub DrawCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single)
        Sub DrawEllipse(ByVal center As PointF, ByVal width As Single, ByVal height As Single)
        Sub DrawEllipse(ByVal centerX As Single, ByVal centerY As Single, ByVal width As Single, ByVal height As Single)
        Sub MoveToPoint(ByVal x As Single, ByVal y As Single)
        Sub MoveToPoint(ByVal value As PointF)
        Sub MoveToPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single)
        Function GetPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single) As PointF
        ''' <summary>
        ''' Unlike the other shape calls, both DrawRectangle overloads return a Long rather than
        ''' being Subs.
        ''' </summary>
        Function DrawRectangle(ByVal origin As PointF, ByVal width As Single, ByVal height As Single) As Long
        Function DrawRectangle(ByVal x1 As Single, ByVal y1 As Single, ByVal width As Single, ByVal height As Single) As Long
        Sub DrawLineIsometric(ByVal endPoint As FtInDraw.PointFIso)
        Sub DrawLineIsometric(ByVal startPoint As FtInDraw.PointFIso, ByVal endPoint As FtInDraw.PointFIso)
        Sub DrawLineIsometric(ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single)
        Sub DrawLineIsometric(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single)

        ''' <summary>
        ''' DrawFill takes a seed point and a border colour and returns an Integer. DrawPolygon
        ''' takes no arguments, so its vertices must come from state the implementer holds.
        ''' </summary>
        Function DrawFill(ByVal x As Single, ByVal y As Single, ByVal borderColor As Color) As Integer
        Function DrawPolygon() As Integer

        ''' <summary>
        ''' Turns a three-coordinate isometric point into a flat PointF that the 2D drawing calls
        ''' can use.
        ''' </summary>
        Function PointFIsoToPointF(ByVal value As FtInDraw.PointFIso) As PointF

        ''' <summary>
        ''' Four conversions from a real-world size to drawing, pixel, screen and printer units. The
        ''' pixel variant takes an Integer argument, and the other three take a Single.
        ''' </summary>
        Function RealWorldInchesToCanvasUnits(ByVal desiredSize As Single) As Single
        Function RealWorldInchesToPixels(ByVal desiredSizeInPixels As Integer) As Single
        Function RealWorldInchesToScreenUnits(ByVal desiredSizeInInches As Single) As Single
        Function RealWorldInchesToPrinterUnits(ByVal desiredSizeInInches As Single) As Single

        Property TextSettings As ITextSettings
        ReadOnly Property NewLineTextPoint As PointF
        Property LastTextPoint As PointF
        Function CalculateTextWidth(ByVal text As String) As Single
        Function CalculateTextWidth(ByVal text As String, ByVal f As Font) As Single
        Function CalculateDimTextWidth(ByVal text As String) As Single
        Function GetBaselineOffset(ByVal f As Font) As Single
        Function GetTextAscent(ByVal f As Font) As Single
        Function GetTextDescent(ByVal f As Font) As Single
        ''' <summary>
        ''' The four PointF results are read as Item1 to Item4. Their order is set by the
        ''' implementer, so callers must match it.
        ''' </summary>
        Function CalculateTextExtents(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single) As Tuple(Of PointF, PointF, PointF, PointF)
        Function CalculatePrinterLineHeight(ByVal drawingHeight As Single, ByVal drawingWidth As Single, ByVal desiredRealWorldSize As Single) As Single
        Function CalculateTextBounds(ByVal text As String) As SizeF
        Function CalculateTextBounds(ByVal text As String, ByVal f As Font) As SizeF
        Sub DrawText(ByVal text As String, ByVal origin As PointF)
        Sub DrawText(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single)
        Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single)
        Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal rotation As Single)
        Property DimSettings As IDimensionSettings
        Property LastDimPoint1 As PointF
        Property LastDimPoint2 As PointF
        ''' <summary>
        ''' The text argument is Optional and defaults to Nothing, so callers may omit it. The same
        ''' applies to every dimension overload below.
        ''' </summary>
        Sub DrawDimensionIsometric(ByVal startPoint As FtInDraw.PointFIso, ByVal endPoint As FtInDraw.PointFIso, ByVal pointOnDimLine As FtInDraw.PointFIso, Optional ByVal text As String = Nothing)
        ''' <summary>
        ''' The horizontal leader takes its shoulder as shoulderDelta, while the vertical form below
        ''' takes shoulderLength. Each comes in a delta form and an explicit shoulder-point form.
        ''' </summary>
        Sub DrawLeader(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderDelta As Single, ByVal text As String)
        Sub DrawLeader(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderDelta As Single, ByVal text As String)
        Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderLength As Single, ByVal text As String)
        Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderLength As Single, ByVal text As String)

        ''' <summary>
        ''' Each dimension style has two groups of four overloads that differ only in the type of
        ''' the dimension-line argument: a PointF on the line, or a Single offset. The compiler
        ''' chooses the group by that argument's type, and an Integer literal widens to the Single
        ''' group.
        ''' </summary>
        Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)

        ''' <summary>
        ''' Single offset group for aligned dimensions. The two-point overload names its Single
        ''' dimLineLocation rather than dimLineOffset.
        ''' </summary>
        Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineLocation As Single, Optional ByVal text As String = Nothing)

        ''' <summary>
        ''' Horizontal dimensions list the Single offset group first and the PointF group after, the
        ''' reverse of the aligned order. Overload choice is unaffected by this order.
        ''' </summary>
        Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)

        Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)

        ''' <summary>
        ''' Vertical dimensions follow the aligned order: the PointF group first, then the Single
        ''' offset group, whose last overload again uses dimLineLocation.
        ''' </summary>
        Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing)

        Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing)
        Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineLocation As Single, Optional ByVal text As String = Nothing)

    End Interface
#End Region

#Region " ITextSettings "
    ''' <summary>
    ''' Defines the properties and methods associated with the Text Settings and Attributes
    ''' </summary>
    ''' <remarks>These items are (hopefully) encapsulated in the FtInDraw class</remarks>
    Public Interface ITextSettings
        ''' <summary>
        ''' Rotation and Slant are both Singles, so any angle convention comes from the implementer.
        ''' </summary>
        Property Rotation As Single
        Property TextAlignment As StringAlignment
        Property TextOffset As Single
        ''' <summary>
        ''' This GraphicsUnit is separate from IFtInDraw.Units, so text and drawing units can be set
        ''' independently.
        ''' </summary>
        Property Units As GraphicsUnit
        Property Color As Color
        ''' <summary>
        ''' Read-only, mirroring LineColorPrevious on IFtInDraw.
        ''' </summary>
        ReadOnly Property PreviousColor As Color
        ''' <summary>
        ''' Both the whole Font and its separate name, size and style are settable, which gives an
        ''' implementer two routes to the same attributes.
        ''' </summary>
        Property Font As Font
        Property FontName As String
        Property FontSize As Single
        Property FontStyle As FontStyle
        Property Slant As Single
        ''' <summary>
        ''' Save and Restore take no arguments, so any saved state lives inside the implementer, and
        ''' Save has to run before Restore has anything to return to.
        ''' </summary>
        Sub Save()
        Sub Restore()
    End Interface
#End Region

#End Region

End Namespace
