Namespace SYVEZA
    ''' <summary>
    ''' The DXF twin of FtInDraw: the same drawing calls add netDxf entities to a DxfDocument, which
    ''' Save writes to a file. Co-ordinates, EntryMode, the last point, origin moves, mirroring and
    ''' extents behave as in FtInDraw; the file holds the points moved by the origin offset (x
    ''' negated first when mirrored), which are the extents' own terms. Dimensions are netDxf
    ''' dimensions styled by a snapshot of DimSettings, their text formatted by FTInConverter.
    ''' </summary>
    Public Class FtInDrawNetDxf : Implements IFtInDraw

        ' Private variables
        Private document As netDxf.DxfDocument = New netDxf.DxfDocument()
        Private converter As FtInConverter = New FtInConverter()
        Private measureGraphics As Graphics = Graphics.FromImage(New Bitmap(1, 1)) ' measures text: a DXF has no device
        Private canvasGraphics As Graphics = Nothing
        Private currentXValue As Single
        Private currentYValue As Single
        Private maxXValue As Nullable(Of Single)
        Private maxYValue As Nullable(Of Single)
        Private minXValue As Nullable(Of Single)
        Private minYValue As Nullable(Of Single)
        Private lastXValue As Single
        Private lastYValue As Single
        Private currentLineColor As Color = Color.Black
        Private previousLineColor As Color = Color.Black
        Private mirroredX As Boolean
        Private originOffset As PointF = New PointF(0, 0)
        Private drawingUnits As GraphicsUnit = GraphicsUnit.Inch
        Private textSettingsValue As DxfTextSettings = New DxfTextSettings()
        Private dimSettingsValue As DxfDimensionSettings = New DxfDimensionSettings()

        ''' <summary>
        ''' The converter starts as FtInDraw's does: inch base, feet and inches to the nearest
        ''' sixteenth, with dash and units.
        ''' </summary>
        Public Sub New()
            With converter
                .BaseUnits = FtInConverter.BaseUnit.InchBase
                .DecimalPlaces = 0
                .DisplayUnits = FtInConverter.FtInUnits.FractionalFeetInches
                .FractionalAccuracy = FtInConverter.Denominators.Sixteenth
                .ShowDash = True
                .ShowMMSeparator = True
                .ShowUnits = True
            End With
            Me.Units = GraphicsUnit.Inch
        End Sub

#Region "FtInDrawNetDxf specific members"

        ''' <summary>
        ''' Drawing units per unit on paper, e.g. 48 for 1/4" = 1'-0". The RealWorld... conversions
        ''' use it, so sizes meant for paper come out in drawing units.
        ''' </summary>
        Public Property DrawingScale As Integer = 48

        ''' <summary>
        ''' Writes the drawing to an ASCII DXF file, its units (inches or millimetres) taken from
        ''' Units.
        ''' </summary>
        Public Sub Save(ByVal fileName As String)
            document.InsUnits = If(Units = GraphicsUnit.Millimeter, netDxf.Units.DrawingUnits.Millimeters, netDxf.Units.DrawingUnits.Inches)
            document.Save(fileName)
        End Sub

        ' Only PlayDrawing reads this flag in FtInDraw; here nothing does.
        Public Property DrawingSuspended As Boolean Implements IFtInDraw.DrawingSuspended
        Public Sub SuspendDrawing() Implements IFtInDraw.SuspendDrawing
            DrawingSuspended = True
        End Sub
        Public Sub ResumeDrawing() Implements IFtInDraw.ResumeDrawing
            DrawingSuspended = False
        End Sub

#End Region

#Region "Converter properties"

        Public ReadOnly Property FTInConverter() As FtInConverter Implements IFtInDraw.FTInConverter
            Get
                Return converter
            End Get
        End Property

        Public Property BaseUnits() As FtInConverter.BaseUnit Implements IFtInDraw.BaseUnits
            Get
                Return FTInConverter.BaseUnits
            End Get
            Set(ByVal value As FtInConverter.BaseUnit)
                FTInConverter.BaseUnits = value
            End Set
        End Property

        Public Property DecimalPlaces() As Integer Implements IFtInDraw.DecimalPlaces
            Get
                Return FTInConverter.DecimalPlaces
            End Get
            Set(ByVal value As Integer)
                FTInConverter.DecimalPlaces = value
            End Set
        End Property

        Public Property DisplayUnits() As FtInConverter.FtInUnits Implements IFtInDraw.DisplayUnits
            Get
                Return FTInConverter.DisplayUnits
            End Get
            Set(ByVal value As FtInConverter.FtInUnits)
                FTInConverter.DisplayUnits = value
            End Set
        End Property

        Public Property FractionalAccuracy() As FtInConverter.Denominators Implements IFtInDraw.FractionalAccuracy
            Get
                Return FTInConverter.FractionalAccuracy
            End Get
            Set(ByVal value As FtInConverter.Denominators)
                FTInConverter.FractionalAccuracy = value
            End Set
        End Property

        Public Property ShowDash() As Boolean Implements IFtInDraw.ShowDash
            Get
                Return FTInConverter.ShowDash
            End Get
            Set(ByVal value As Boolean)
                FTInConverter.ShowDash = value
            End Set
        End Property

        Public Property ShowMMSeparator() As Boolean Implements IFtInDraw.ShowMMSeparator
            Get
                Return FTInConverter.ShowMMSeparator
            End Get
            Set(ByVal value As Boolean)
                FTInConverter.ShowMMSeparator = value
            End Set
        End Property

        Public Property ShowUnits() As Boolean Implements IFtInDraw.ShowUnits
            Get
                Return FTInConverter.ShowUnits
            End Get
            Set(ByVal value As Boolean)
                FTInConverter.ShowUnits = value
            End Set
        End Property

#End Region

#Region "Surface properties and methods"

        ' Kept for callers; a DXF file has no page, margin or background.
        Public Property ProjectTitle As String Implements IFtInDraw.ProjectTitle
        Public Property BackColor As Color = Color.White Implements IFtInDraw.BackColor
        Public Property FillColor As Color Implements IFtInDraw.FillColor
        Public Property Margin As Single Implements IFtInDraw.Margin
        Public Property Landscape As Boolean Implements IFtInDraw.Landscape
        Public Property PageBounds As Rectangle Implements IFtInDraw.PageBounds
        Public Property MarginBounds As Rectangle Implements IFtInDraw.MarginBounds
        Public Property ScreenScaleFactor As Single = 1 Implements IFtInDraw.ScreenScaleFactor

        ''' <summary>
        ''' Always Dxf; setting it changes nothing.
        ''' </summary>
        Public Property Destination() As FtInDraw.DestinationType Implements IFtInDraw.Destination
            Get
                Return FtInDraw.DestinationType.Dxf
            End Get
            Set(ByVal value As FtInDraw.DestinationType)
            End Set
        End Property

        ''' <summary>
        ''' Throws InvalidOperationException while nothing has been drawn, as in FtInDraw.
        ''' </summary>
        Public ReadOnly Property DrawingBounds() As RectangleF Implements IFtInDraw.DrawingBounds
            Get
                Return New RectangleF(minXValue.Value, minYValue.Value, maxXValue.Value - minXValue.Value, maxYValue.Value - minYValue.Value)
            End Get
        End Property

        ''' <summary>
        ''' The file is the canvas, so its bounds are the drawing's.
        ''' </summary>
        Public ReadOnly Property CanvasBounds() As RectangleF Implements IFtInDraw.CanvasBounds
            Get
                Return DrawingBounds
            End Get
        End Property

        Public ReadOnly Property CanvasWidthHeightRatio() As Single Implements IFtInDraw.CanvasWidthHeightRatio
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' DXF output is not scaled.
        ''' </summary>
        Public ReadOnly Property ScaleFactor() As Single Implements IFtInDraw.ScaleFactor
            Get
                Return 1
            End Get
        End Property

        Public Property Units() As GraphicsUnit Implements IFtInDraw.Units
            Get
                Return drawingUnits
            End Get
            Set(ByVal value As GraphicsUnit)
                drawingUnits = value
                DimSettings.Units = value
                TextSettings.Units = value
            End Set
        End Property

        ''' <summary>
        ''' Kept for callers; nothing is drawn on it.
        ''' </summary>
        Public Property Canvas() As Graphics Implements IFtInDraw.Canvas
            Get
                Return canvasGraphics
            End Get
            Set(ByVal value As Graphics)
                canvasGraphics = value
            End Set
        End Property

        ''' <summary>
        ''' Starts an empty document and clears the extents and the current and last points. The
        ''' origin offset, mirroring and settings are kept.
        ''' </summary>
        Public Sub ClearDrawing() Implements IFtInDraw.ClearDrawing
            document = New netDxf.DxfDocument()
            minXValue = Nothing
            minYValue = Nothing
            maxXValue = Nothing
            maxYValue = Nothing
            currentXValue = 0
            currentYValue = 0
            lastXValue = 0
            lastYValue = 0
            LastX3D = 0
            LastY3D = 0
            LastZ3D = 0
        End Sub

        ''' <summary>
        ''' Clears the drawing; EntryMode becomes FtInAbsolute and the dash style Solid.
        ''' </summary>
        Public Sub NewDrawing() Implements IFtInDraw.NewDrawing
            ClearDrawing()
            Me.EntryMode = FtInDraw.EntryModes.FtInAbsolute
            Me.LineDashStyle = Drawing2D.DashStyle.Solid
        End Sub

        ' Nothing to close or play: the document is written by Save.
        Public Sub EndDrawing() Implements IFtInDraw.EndDrawing
        End Sub

        Public Sub PlayDrawing() Implements IFtInDraw.PlayDrawing
        End Sub

#End Region

#Region "Co-ordinate Translation properties and methods"

        Public Property EntryMode As FtInDraw.EntryModes Implements IFtInDraw.EntryMode

        Public Property CurrentX() As Single Implements IFtInDraw.CurrentX
            Get
                Return currentXValue
            End Get
            Set(ByVal value As Single)
                currentXValue = If(EntryMode = FtInDraw.EntryModes.FtInAbsolute, value, currentXValue + value)
            End Set
        End Property

        Public Property CurrentY() As Single Implements IFtInDraw.CurrentY
            Get
                Return currentYValue
            End Get
            Set(ByVal value As Single)
                currentYValue = If(EntryMode = FtInDraw.EntryModes.FtInAbsolute, value, currentYValue + value)
            End Set
        End Property

        Public Property CurrentPoint() As PointF Implements IFtInDraw.CurrentPoint
            Get
                Return New PointF(currentXValue, currentYValue)
            End Get
            Set(ByVal value As PointF)
                currentXValue = value.X
                currentYValue = value.Y
            End Set
        End Property

        Public Property LastPoint() As PointF Implements IFtInDraw.LastPoint
            Get
                Return New PointF(lastXValue, lastYValue)
            End Get
            Set(ByVal value As PointF)
                lastXValue = value.X
                lastYValue = value.Y
            End Set
        End Property

        Public Property LastX() As Single Implements IFtInDraw.LastX
            Get
                Return lastXValue
            End Get
            Set(ByVal value As Single)
                lastXValue = value
            End Set
        End Property

        Public Property LastY() As Single Implements IFtInDraw.LastY
            Get
                Return lastYValue
            End Get
            Set(ByVal value As Single)
                lastYValue = value
            End Set
        End Property

        Public Property LastX3D As Single Implements IFtInDraw.LastX3D
        Public Property LastY3D As Single Implements IFtInDraw.LastY3D
        Public Property LastZ3D As Single Implements IFtInDraw.LastZ3D

        Public Property LastPointIso() As FtInDraw.PointFIso Implements IFtInDraw.LastPointIso
            Get
                Return New FtInDraw.PointFIso(LastX3D, LastY3D, LastZ3D)
            End Get
            Set(ByVal value As FtInDraw.PointFIso)
                LastX3D = value.X
                LastY3D = value.Y
                LastZ3D = value.Z
            End Set
        End Property

        Public Property MaxPoint() As Nullable(Of PointF) Implements IFtInDraw.MaxPoint
            Get
                Return New PointF(maxXValue.Value, maxYValue.Value)
            End Get
            Set(ByVal value As Nullable(Of PointF))
                maxXValue = value.Value.X
                maxYValue = value.Value.Y
            End Set
        End Property

        ''' <summary>
        ''' MaxX and MaxY only grow and MinX and MinY only shrink, as in FtInDraw.
        ''' </summary>
        Public Property MaxX() As Nullable(Of Single) Implements IFtInDraw.MaxX
            Get
                Return maxXValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not maxXValue.HasValue OrElse value.Value > maxXValue.Value Then maxXValue = value
            End Set
        End Property

        Public Property MaxY() As Nullable(Of Single) Implements IFtInDraw.MaxY
            Get
                Return maxYValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not maxYValue.HasValue OrElse value.Value > maxYValue.Value Then maxYValue = value
            End Set
        End Property

        Public Property MinPoint() As Nullable(Of PointF) Implements IFtInDraw.MinPoint
            Get
                Return New PointF(minXValue.Value, minYValue.Value)
            End Get
            Set(ByVal value As Nullable(Of PointF))
                minXValue = value.Value.X
                minYValue = value.Value.Y
            End Set
        End Property

        Public Property MinX() As Nullable(Of Single) Implements IFtInDraw.MinX
            Get
                Return minXValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not minXValue.HasValue OrElse value.Value < minXValue.Value Then minXValue = value
            End Set
        End Property

        Public Property MinY() As Nullable(Of Single) Implements IFtInDraw.MinY
            Get
                Return minYValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not minYValue.HasValue OrElse value.Value < minYValue.Value Then minYValue = value
            End Set
        End Property

        ''' <summary>
        ''' A drawing point as the file holds it: x negated when mirrored, then moved by the origin
        ''' offset. The extents are kept in the same terms.
        ''' </summary>
        Private Function ToDxf(ByVal p As PointF) As netDxf.Vector2
            Return New netDxf.Vector2(If(mirroredX, -p.X, p.X) + originOffset.X, p.Y + originOffset.Y)
        End Function

        Private Sub UpdateExtents(ByVal ParamArray points As PointF())
            For Each p In points
                Dim v = ToDxf(p)
                Me.MinX = CSng(v.X)
                Me.MinY = CSng(v.Y)
                Me.MaxX = CSng(v.X)
                Me.MaxY = CSng(v.Y)
            Next
        End Sub

        Public ReadOnly Property IsMirroredX() As Boolean Implements IFtInDraw.IsMirroredX
            Get
                Return mirroredX
            End Get
        End Property

        ''' <summary>
        ''' Toggles, so two calls restore the original orientation.
        ''' </summary>
        Public Sub MirrorX() Implements IFtInDraw.MirrorX
            mirroredX = Not mirroredX
        End Sub

        Public Sub MoveOrigin(ByVal delta As PointF) Implements IFtInDraw.MoveOrigin
            MoveOrigin(delta.X, delta.Y)
        End Sub

        ''' <summary>
        ''' Offsets accumulate; ResetOrigin undoes their sum.
        ''' </summary>
        Public Sub MoveOrigin(ByVal deltaX As Single, ByVal deltaY As Single) Implements IFtInDraw.MoveOrigin
            originOffset.X += deltaX
            originOffset.Y += deltaY
        End Sub

        Public Sub ResetOrigin() Implements IFtInDraw.ResetOrigin
            originOffset = New PointF(0, 0)
        End Sub

#End Region

#Region "Text support properties and methods"

        ''' <summary>
        ''' Only DxfTextSettings is accepted, because its TextStyle goes into the file. Anything else
        ''' throws InvalidCastException.
        ''' </summary>
        Public Property TextSettings() As ITextSettings Implements IFtInDraw.TextSettings
            Get
                Return textSettingsValue
            End Get
            Set(ByVal value As ITextSettings)
                If TypeOf value Is DxfTextSettings Then
                    textSettingsValue = CType(value, DxfTextSettings)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        Public Property LastTextPoint As PointF Implements IFtInDraw.LastTextPoint

        Public ReadOnly Property NewLineTextPoint() As PointF Implements IFtInDraw.NewLineTextPoint
            Get
                Return New PointF(LastTextPoint.X, LastTextPoint.Y - TextSettings.FontSize - TextSettings.TextOffset)
            End Get
        End Property

        Public Sub DrawText(ByVal text As String, ByVal origin As PointF) Implements IFtInDraw.DrawText
            DrawText(text, origin.X, origin.Y, TextSettings.Rotation)
        End Sub

        Public Sub DrawText(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single) Implements IFtInDraw.DrawText
            DrawText(text, origin.X, origin.Y, rotation)
        End Sub

        Public Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single) Implements IFtInDraw.DrawText
            DrawText(text, x, y, TextSettings.Rotation)
        End Sub

        ''' <summary>
        ''' Adds a TEXT with its baseline TextOffset above (x, y), turned rotation degrees
        ''' counterclockwise, in the TextSettings' height, colour, slant, alignment and text style.
        ''' When mirrored the text stays readable: its angle and its left and right alignment are
        ''' mirrored, not its letters.
        ''' </summary>
        Public Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal rotation As Single) Implements IFtInDraw.DrawText
            Me.LastTextPoint = New PointF(x, y)
            Dim raise = LinearMath.DegreesDistance(rotation + 90, TextSettings.TextOffset)
            ' StringAlignment Near, Center and Far are 0, 1 and 2, as are BaselineLeft, BaselineCenter
            ' and BaselineRight.
            Dim alignment As Integer = TextSettings.TextAlignment
            AddEntity(New netDxf.Entities.Text(text, ToDxf(New PointF(x + raise.X, y + raise.Y)), TextSettings.FontSize) With {
                          .Rotation = If(mirroredX, -rotation, rotation),
                          .Alignment = If(mirroredX, 2 - alignment, alignment),
                          .ObliqueAngle = TextSettings.Slant,
                          .Style = textSettingsValue.TextStyle},
                      TextSettings.Color)
            With CalculateTextExtents(text, New PointF(x, y), rotation)
                UpdateExtents(.Item1, .Item2, .Item3, .Item4)
            End With
        End Sub

        ''' <summary>
        ''' Measures at 100 pixels to the em on a bitmap (a DXF has no device) and scales to the
        ''' font's size, read as drawing units. Without a font (DxfTextSettings has none until
        ''' FontName or FontSize is set) the TextSettings' name and size are used.
        ''' </summary>
        Private Function MeasureText(ByVal text As String, ByVal f As Font) As SizeF
            If f Is Nothing Then f = New Font(TextSettings.FontName, TextSettings.FontSize, TextSettings.FontStyle, Units)
            Dim size = measureGraphics.MeasureString(text, New Font(f.FontFamily, 100, f.Style, GraphicsUnit.Pixel))
            Return New SizeF(size.Width * f.Size / 100, size.Height * f.Size / 100)
        End Function

        ''' <summary>
        ''' A font height from its design units, in inches, or millimetres for any other unit, as
        ''' FtInDraw gives it.
        ''' </summary>
        Private Function FontHeight(ByVal f As Font, ByVal designUnits As Integer) As Single
            Dim h = f.SizeInPoints / f.FontFamily.GetEmHeight(f.Style) * designUnits / 72
            Return If(Units <> GraphicsUnit.Inch, h * 25.4F, h)
        End Function

        Public Function GetBaselineOffset(ByVal f As Font) As Single Implements IFtInDraw.GetBaselineOffset
            Return FontHeight(f, f.FontFamily.GetCellAscent(f.Style))
        End Function

        Public Function GetTextAscent(ByVal f As Font) As Single Implements IFtInDraw.GetTextAscent
            Return FontHeight(f, f.FontFamily.GetCellAscent(f.Style))
        End Function

        Public Function GetTextDescent(ByVal f As Font) As Single Implements IFtInDraw.GetTextDescent
            Return FontHeight(f, f.FontFamily.GetCellDescent(f.Style))
        End Function

        Public Function CalculateTextWidth(ByVal text As String) As Single Implements IFtInDraw.CalculateTextWidth
            Return MeasureText(text, TextSettings.Font).Width
        End Function

        Public Function CalculateTextWidth(ByVal text As String, ByVal f As Font) As Single Implements IFtInDraw.CalculateTextWidth
            Return MeasureText(text, f).Width
        End Function

        Public Function CalculateDimTextWidth(ByVal text As String) As Single Implements IFtInDraw.CalculateDimTextWidth
            Return MeasureText(text, If(DimSettings.Font, New Font(DimSettings.FontName, DimSettings.FontSize, DimSettings.FontStyle, Units))).Width
        End Function

        Public Function CalculateTextBounds(ByVal text As String) As SizeF Implements IFtInDraw.CalculateTextBounds
            Return MeasureText(text, TextSettings.Font)
        End Function

        Public Function CalculateTextBounds(ByVal text As String, ByVal f As Font) As SizeF Implements IFtInDraw.CalculateTextBounds
            Return MeasureText(text, f)
        End Function

        ''' <summary>
        ''' The corners (bottom-start, top-start, bottom-end, top-end) of text placed as DrawText
        ''' places it: from TextOffset to TextOffset + FontSize above the baseline, starting at,
        ''' centred on or ending at the origin by TextAlignment.
        ''' </summary>
        Public Function CalculateTextExtents(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single) As Tuple(Of PointF, PointF, PointF, PointF) Implements IFtInDraw.CalculateTextExtents
            Dim width = MeasureText(text, TextSettings.Font).Width
            Dim along = LinearMath.DegreesDistance(rotation, 1)
            Dim up = LinearMath.DegreesDistance(rotation + 90, 1)
            Dim start = -width * CInt(TextSettings.TextAlignment) / 2
            Dim corner = Function(a As Single, b As Single) New PointF(origin.X + along.X * a + up.X * b, origin.Y + along.Y * a + up.Y * b)
            Dim bottom = TextSettings.TextOffset
            Dim top = TextSettings.TextOffset + TextSettings.FontSize
            Return Tuple.Create(corner(start, bottom), corner(start, top), corner(start + width, bottom), corner(start + width, top))
        End Function

        ''' <summary>
        ''' Inches on paper to drawing units: times DrawingScale, and 25.4 when the drawing is in
        ''' millimetres. Screen, printer and canvas are all the paper here.
        ''' </summary>
        Public Function RealWorldInchesToCanvasUnits(ByVal desiredSize As Single) As Single Implements IFtInDraw.RealWorldInchesToCanvasUnits
            Return desiredSize * DrawingScale * If(Units = GraphicsUnit.Millimeter, 25.4F, 1)
        End Function

        ''' <summary>
        ''' Pixels at 96 per inch.
        ''' </summary>
        Public Function RealWorldInchesToPixels(ByVal desiredSizeInPixels As Integer) As Single Implements IFtInDraw.RealWorldInchesToPixels
            Return RealWorldInchesToCanvasUnits(desiredSizeInPixels / 96.0F)
        End Function

        Public Function RealWorldInchesToScreenUnits(ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.RealWorldInchesToScreenUnits
            Return RealWorldInchesToCanvasUnits(desiredRealWorldSize)
        End Function

        Public Function RealWorldInchesToPrinterUnits(ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.RealWorldInchesToPrinterUnits
            Return RealWorldInchesToCanvasUnits(desiredRealWorldSize)
        End Function

        Public Function CalculatePrinterLineHeight(ByVal drawingHeight As Single, ByVal drawingWidth As Single, ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.CalculatePrinterLineHeight
            Return RealWorldInchesToCanvasUnits(desiredRealWorldSize)
        End Function

#End Region

#Region "Draw Line properties and methods"

        Public Property LineColor() As Color Implements IFtInDraw.LineColor
            Get
                Return currentLineColor
            End Get
            Set(ByVal value As Color)
                previousLineColor = currentLineColor
                currentLineColor = value
            End Set
        End Property

        Public ReadOnly Property LineColorPrevious() As Color Implements IFtInDraw.LineColorPrevious
            Get
                Return previousLineColor
            End Get
        End Property

        ' Kept for callers; the file's lines are of default weight, and continuous but for those drawn
        ' while LineDashStyle is Dash (see AddLine).
        Public Property LineDashPattern As Single() = {2, 2} Implements IFtInDraw.LineDashPattern
        Public Property LineDashStyle As Drawing2D.DashStyle Implements IFtInDraw.LineDashStyle
        Public Property LineWidth As Single Implements IFtInDraw.LineWidth

        ''' <summary>
        ''' As FtInDraw: dash and gap of length / 16 for inches, length / 50 for millimetres.
        ''' </summary>
        Public Function CalculateDashPattern(ByVal length As Single) As Single() Implements IFtInDraw.CalculateDashPattern
            If Units = GraphicsUnit.Inch Then
                Return If(length = 16 OrElse length = 0, {1, 1}, {length / 16, length / 16})
            ElseIf Units = GraphicsUnit.Millimeter Then
                Return If(length = 50 OrElse length = 0, {25, 25}, {length / 50, length / 50})
            End If
            Return Nothing
        End Function

        Private Sub AddEntity(ByVal entity As netDxf.Entities.EntityObject, ByVal entityColor As Color)
            entity.Color = New netDxf.AciColor(entityColor)
            document.AddEntity(entity)
        End Sub

        ''' <summary>
        ''' While LineDashStyle is Dash the line is DASHED: dashes of 1/4 in and gaps of 1/8 in on
        ''' paper, at the drawing scale.
        ''' </summary>
        Private Sub AddLine(ByVal startPoint As PointF, ByVal endPoint As PointF)
            Dim line As New netDxf.Entities.Line(ToDxf(startPoint), ToDxf(endPoint))
            If LineDashStyle = Drawing2D.DashStyle.Dash Then line.Linetype = New netDxf.Tables.Linetype("DASHED", RealWorldInchesToCanvasUnits(0.25F), -RealWorldInchesToCanvasUnits(0.125F))
            AddEntity(line, LineColor)
            UpdateExtents(startPoint, endPoint)
        End Sub

        Public Sub DrawPoint(ByVal thisPoint As PointF, ByVal pointSize As Single) Implements IFtInDraw.DrawPoint
            DrawPoint(thisPoint.X, thisPoint.Y, pointSize)
        End Sub

        ''' <summary>
        ''' A cross pointSize wide and high centred on the point (an offset from the last point in
        ''' relative mode). The last point ends at the top of the cross.
        ''' </summary>
        Public Sub DrawPoint(ByVal x As Single, ByVal y As Single, ByVal pointSize As Single) Implements IFtInDraw.DrawPoint
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                x += lastXValue
                y += lastYValue
            End If
            AddLine(New PointF(x - pointSize / 2, y), New PointF(x + pointSize / 2, y))
            AddLine(New PointF(x, y - pointSize / 2), New PointF(x, y + pointSize / 2))
            LastPoint = New PointF(x, y + pointSize / 2)
        End Sub

        Public Sub DrawLine(ByVal endPoint As PointF) Implements IFtInDraw.DrawLine
            DrawLine(endPoint.X, endPoint.Y)
        End Sub

        ''' <summary>
        ''' From the last point, which moves to the end. In relative mode (x, y) is an offset.
        ''' </summary>
        Public Sub DrawLine(ByVal x As Single, ByVal y As Single) Implements IFtInDraw.DrawLine
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                x += lastXValue
                y += lastYValue
            End If
            AddLine(LastPoint, New PointF(x, y))
            LastPoint = New PointF(x, y)
        End Sub

        Public Sub DrawLine(ByVal startPoint As PointF, ByVal endPoint As PointF) Implements IFtInDraw.DrawLine
            DrawLine(startPoint.X, startPoint.Y, endPoint.X, endPoint.Y)
        End Sub

        ''' <summary>
        ''' In relative mode (x1, y1) is an offset from the last point and (x2, y2) an offset from
        ''' that start, and the last point moves to the end, as in FtInDraw.
        ''' </summary>
        Public Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) Implements IFtInDraw.DrawLine
            If EntryMode = FtInDraw.EntryModes.FtInAbsolute Then
                AddLine(New PointF(x1, y1), New PointF(x2, y2))
                LastPoint = New PointF(x2, y2)
            Else
                AddLine(New PointF(lastXValue + x1, lastYValue + y1), New PointF(lastXValue + x1 + x2, lastYValue + y1 + y2))
                LastPoint = New PointF(lastXValue + x1 + x2, lastYValue + y1 + y2)
            End If
        End Sub

        ''' <summary>
        ''' From the last point, whatever EntryMode is; the last point moves to the end.
        ''' </summary>
        Public Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single) Implements IFtInDraw.DrawPolarLine
            Dim endPoint = GetPointPolar(angleInDegrees, distance)
            AddLine(LastPoint, endPoint)
            LastPoint = endPoint
        End Sub

        ''' <summary>
        ''' In relative mode the start is an offset from the last point.
        ''' </summary>
        Public Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single, ByVal startX As Single, ByVal startY As Single) Implements IFtInDraw.DrawPolarLine
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                startX += lastXValue
                startY += lastYValue
            End If
            LastPoint = New PointF(startX, startY)
            DrawPolarLine(angleInDegrees, distance)
        End Sub

        ''' <summary>
        ''' As FtInDraw: endAngle is the sweep from startAngle, counterclockwise; an aspect above 1
        ''' narrows the arc's box horizontally, below 1 scales its height (whole ratios only). In
        ''' relative mode the centre is an offset from the last point, which becomes the centre.
        ''' Returns 0.
        ''' </summary>
        Public Function DrawArc(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal notUsed As Long, ByVal startAngle As Single, ByVal endAngle As Single, ByVal aspect As Long) As Long Implements IFtInDraw.DrawArc
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                centerX += lastXValue
                centerY += lastYValue
            End If
            AddEllipse(New PointF(centerX, centerY), If(aspect > 1, radius / aspect, radius), If(aspect > 1, radius, radius * aspect), startAngle, endAngle)
            Return 0
        End Function

        Public Sub DrawCircle(ByVal center As PointF, ByVal radius As Single) Implements IFtInDraw.DrawCircle
            DrawCircle(center.X, center.Y, radius)
        End Sub

        ''' <summary>
        ''' In relative mode the centre is an offset from the last point, which becomes the centre.
        ''' </summary>
        Public Sub DrawCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single) Implements IFtInDraw.DrawCircle
            DrawEllipse(centerX, centerY, radius, radius)
        End Sub

        Public Sub DrawEllipse(ByVal center As PointF, ByVal width As Single, ByVal height As Single) Implements IFtInDraw.DrawEllipse
            DrawEllipse(center.X, center.Y, width, height)
        End Sub

        ''' <summary>
        ''' width and height are semi-axes, as in FtInDraw.
        ''' </summary>
        Public Sub DrawEllipse(ByVal centerX As Single, ByVal centerY As Single, ByVal width As Single, ByVal height As Single) Implements IFtInDraw.DrawEllipse
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                centerX += lastXValue
                centerY += lastYValue
            End If
            AddEllipse(New PointF(centerX, centerY), width, height, 0, 360)
        End Sub

        ''' <summary>
        ''' Adds a circle or arc when both semi-axes are equal, otherwise the ellipse or elliptical
        ''' arc as lines of at most 5 degrees. The sweep runs counterclockwise from startAngle (its
        ''' sign gives the direction). The last point becomes the centre and the box counts in the
        ''' extents.
        ''' </summary>
        Private Sub AddEllipse(ByVal center As PointF, ByVal radiusX As Single, ByVal radiusY As Single, ByVal startAngle As Single, ByVal sweepAngle As Single)
            If radiusX <> radiusY Then
                Dim steps = Math.Max(2, CInt(Math.Ceiling(Math.Abs(sweepAngle) / 5)))
                Dim onEllipse = Function(i As Integer) New PointF(center.X + LinearMath.DegreesDistance(startAngle + sweepAngle * i / steps, radiusX).X,
                                                                   center.Y + LinearMath.DegreesDistance(startAngle + sweepAngle * i / steps, radiusY).Y)
                For i = 1 To steps
                    AddLine(onEllipse(i - 1), onEllipse(i))
                Next
            ElseIf Math.Abs(sweepAngle) >= 360 Then
                AddEntity(New netDxf.Entities.Circle(ToDxf(center), radiusX), LineColor)
            Else
                Dim a = Math.Min(startAngle, startAngle + sweepAngle)
                Dim b = Math.Max(startAngle, startAngle + sweepAngle)
                ' Mirroring turns an angle t into 180 - t, which also swaps the arc's ends.
                AddEntity(New netDxf.Entities.Arc(ToDxf(center), radiusX, If(mirroredX, 180 - b, a), If(mirroredX, 180 - a, b)), LineColor)
            End If
            LastPoint = center
            UpdateExtents(New PointF(center.X - radiusX, center.Y - radiusY), New PointF(center.X + radiusX, center.Y + radiusY))
        End Sub

        Public Sub MoveToPoint(ByVal x As Single, ByVal y As Single) Implements IFtInDraw.MoveToPoint
            MoveToPoint(New PointF(x, y))
        End Sub

        ''' <summary>
        ''' In relative mode the value is an offset. The moved-to point counts in the extents, as in
        ''' FtInDraw.
        ''' </summary>
        Public Sub MoveToPoint(ByVal value As PointF) Implements IFtInDraw.MoveToPoint
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then value = New PointF(lastXValue + value.X, lastYValue + value.Y)
            LastPoint = value
            UpdateExtents(value)
        End Sub

        Public Sub MoveToPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single) Implements IFtInDraw.MoveToPointPolar
            LastPoint = GetPointPolar(angleInDegrees, distance)
            UpdateExtents(LastPoint)
        End Sub

        Public Function GetPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single) As PointF Implements IFtInDraw.GetPointPolar
            Dim delta = LinearMath.DegreesDistance(angleInDegrees, distance)
            Return New PointF(lastXValue + delta.X, lastYValue + delta.Y)
        End Function

        Public Function DrawRectangle(ByVal origin As PointF, ByVal width As Single, ByVal height As Single) As Long Implements IFtInDraw.DrawRectangle
            Return DrawRectangle(origin.X, origin.Y, width, height)
        End Function

        ''' <summary>
        ''' Four lines; a negative width or height runs the other way. In relative mode the corner
        ''' is an offset from the last point. The last point becomes the corner FtInDraw gives.
        ''' Returns 0.
        ''' </summary>
        Public Function DrawRectangle(ByVal x1 As Single, ByVal y1 As Single, ByVal width As Single, ByVal height As Single) As Long Implements IFtInDraw.DrawRectangle
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                x1 += lastXValue
                y1 += lastYValue
            End If
            If width < 0 Then x1 += width
            If height < 0 Then y1 += height
            Dim corners = {New PointF(x1, y1), New PointF(x1 + Math.Abs(width), y1), New PointF(x1 + Math.Abs(width), y1 + Math.Abs(height)), New PointF(x1, y1 + Math.Abs(height))}
            For i = 0 To 3
                AddLine(corners(i), corners((i + 1) Mod 4))
            Next
            LastPoint = New PointF(If(width < 0, x1, x1 + width), If(height < 0, y1, y1 + height))
            Return 0
        End Function

        ''' <summary>
        ''' An isometric point in the plane: X runs at 30 degrees, Y at 150 and Z straight up.
        ''' </summary>
        Private Shared Function IsoToPlane(ByVal x As Single, ByVal y As Single, ByVal z As Single) As PointF
            Dim a = LinearMath.DegreesDistance(30, x)
            Dim b = LinearMath.DegreesDistance(150, y)
            Return New PointF(a.X + b.X, a.Y + b.Y + z)
        End Function

        Public Sub DrawLineIsometric(ByVal endPoint As FtInDraw.PointFIso) Implements IFtInDraw.DrawLineIsometric
            DrawLineIsometric(endPoint.X, endPoint.Y, endPoint.Z)
        End Sub

        Public Sub DrawLineIsometric(ByVal startPoint As FtInDraw.PointFIso, ByVal endPoint As FtInDraw.PointFIso) Implements IFtInDraw.DrawLineIsometric
            DrawLineIsometric(startPoint.X, startPoint.Y, startPoint.Z, endPoint.X, endPoint.Y, endPoint.Z)
        End Sub

        ''' <summary>
        ''' From the last isometric point.
        ''' </summary>
        Public Sub DrawLineIsometric(ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single) Implements IFtInDraw.DrawLineIsometric
            DrawLineIsometric(LastX3D, LastY3D, LastZ3D, x2, y2, z2)
        End Sub

        ''' <summary>
        ''' In relative mode the line starts at the last point and runs by (x2, y2, z2), and the
        ''' isometric last point becomes (x1 + x2, y1 + y2, z1 + z2), as in FtInDraw.
        ''' </summary>
        Public Sub DrawLineIsometric(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single) Implements IFtInDraw.DrawLineIsometric
            Dim startPoint = If(EntryMode = FtInDraw.EntryModes.FtInAbsolute, IsoToPlane(x1, y1, z1), LastPoint)
            Dim endPoint = IsoToPlane(x2, y2, z2)
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                endPoint = New PointF(startPoint.X + endPoint.X, startPoint.Y + endPoint.Y)
                LastPointIso = New FtInDraw.PointFIso(x1 + x2, y1 + y2, z1 + z2)
            Else
                LastPointIso = New FtInDraw.PointFIso(x2, y2, z2)
            End If
            AddLine(startPoint, endPoint)
            LastPoint = endPoint
        End Sub

        ''' <summary>
        ''' In relative mode the point is an offset from the last point, which moves to it.
        ''' </summary>
        Public Function PointFIsoToPointF(ByVal value As FtInDraw.PointFIso) As PointF Implements IFtInDraw.PointFIsoToPointF
            Dim result = IsoToPlane(value.X, value.Y, value.Z)
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                LastPoint = New PointF(lastXValue + result.X, lastYValue + result.Y)
                result = LastPoint
            End If
            Return result
        End Function

        Public Function DrawFill(ByVal x As Single, ByVal y As Single, ByVal borderColor As Color) As Integer Implements IFtInDraw.DrawFill
            Return 0
        End Function

        Public Function DrawPolygon() As Integer Implements IFtInDraw.DrawPolygon
            Return 0
        End Function

#End Region

#Region "Dimensioning Support"

        ''' <summary>
        ''' Only DxfDimensionSettings is accepted, because its DimensionStyle styles the dimensions.
        ''' Anything else throws InvalidCastException.
        ''' </summary>
        Public Property DimSettings As IDimensionSettings Implements IFtInDraw.DimSettings
            Get
                Return dimSettingsValue
            End Get
            Set(ByVal value As IDimensionSettings)
                If TypeOf value Is DxfDimensionSettings Then
                    dimSettingsValue = CType(value, DxfDimensionSettings)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        ' The ends of the last dimension line, on the first and second extension line
        Public Property LastDimPoint1 As PointF Implements IFtInDraw.LastDimPoint1
        Public Property LastDimPoint2 As PointF Implements IFtInDraw.LastDimPoint2

        ''' <summary>
        ''' A copy of the current dimension style, so later settings changes do not reach the
        ''' dimensions already drawn.
        ''' </summary>
        Private Function StyleSnapshot() As netDxf.Tables.DimensionStyle
            Return dimSettingsValue.DimensionStyle.Clone(dimSettingsValue.DimensionStyle.Name)
        End Function

        ''' <summary>
        ''' Adds a dimension of startPoint to endPoint whose dimension line passes through
        ''' pointOnDimLine: measured along rotation (0 horizontal, 90 vertical), or along the points
        ''' when rotation is Nothing. The text is the caller's, or the measurement formatted by
        ''' FTInConverter, between the DimSettings Prefix and Suffix. Points are absolute whatever
        ''' EntryMode is, and the last point does not move.
        ''' </summary>
        Private Sub AddDimension(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, ByVal rotation As Single?, ByVal text As String)
            Dim normal = LinearMath.DegreesDistance(If(rotation, LinearMath.AngleOfLine(startPoint, endPoint)) + 90, 1)
            Dim across = Function(p As PointF) (pointOnDimLine.X - p.X) * normal.X + (pointOnDimLine.Y - p.Y) * normal.Y
            LastDimPoint1 = New PointF(startPoint.X + normal.X * across(startPoint), startPoint.Y + normal.Y * across(startPoint))
            LastDimPoint2 = New PointF(endPoint.X + normal.X * across(endPoint), endPoint.Y + normal.Y * across(endPoint))

            ' netDxf measures the offset from the points' midpoint, to the left of the measured
            ' direction, in the file's co-ordinates (mirroring turns left into right).
            Dim a = ToDxf(startPoint)
            Dim b = ToDxf(endPoint)
            Dim c = ToDxf(pointOnDimLine)
            Dim angle = If(rotation, CSng(Math.Atan2(b.Y - a.Y, b.X - a.X) * LinearMath.RadToDeg))
            Dim left = LinearMath.DegreesDistance(angle + 90, 1)
            Dim offset = (c.X - (a.X + b.X) / 2) * left.X + (c.Y - (a.Y + b.Y) / 2) * left.Y
            Dim dimension = If(rotation.HasValue,
                               New netDxf.Entities.LinearDimension(a, b, offset, angle, StyleSnapshot()),
                               New netDxf.Entities.AlignedDimension(a, b, offset, StyleSnapshot()))
            dimension.UserText = DimSettings.Prefix & If(String.IsNullOrEmpty(text), FTInConverter.FormatForDisplay(dimension.Measurement), text) & DimSettings.Suffix

            ' Text that does not fit between the extension lines (measured with "<" and ">" for the
            ' arrows, as FtInDraw does) goes past the arrow at the end TextAltHorizontalPosition
            ' names: the first for Left, else the second.
            Dim width = CalculateDimTextWidth("<" & dimension.UserText & ">")
            If DimSettings.ForceTextOutside OrElse dimension.Measurement <= width Then
                Dim atFirst = DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left
                Dim textEnd = If(atFirst, LastDimPoint1, LastDimPoint2)
                Dim outward = LinearMath.DegreesDistance(LinearMath.AngleOfLine(If(atFirst, LastDimPoint2, LastDimPoint1), textEnd), DimSettings.ArrowSize + width / 2)
                dimension.TextReferencePoint = ToDxf(New PointF(textEnd.X + outward.X, textEnd.Y + outward.Y))
            End If
            AddEntity(dimension, LineColor)

            ' The extension lines and text reach past the dimension line, away from the points.
            Dim side = Math.Sign(across(startPoint) + across(endPoint))
            Dim beyond = LinearMath.DegreesDistance(angle + 90, side * (DimSettings.ExtensionAbove + DimSettings.TextOffset + DimSettings.FontSize))
            UpdateExtents(startPoint, endPoint, New PointF(LastDimPoint1.X + beyond.X, LastDimPoint1.Y + beyond.Y), New PointF(LastDimPoint2.X + beyond.X, LastDimPoint2.Y + beyond.Y))
        End Sub

        ''' <summary>
        ''' With ProximityFixed the dimension line stands ExtensionWithOffset from the nearest point
        ''' on the offset's side, whatever the offset.
        ''' </summary>
        Private Function DimLineDistance(ByVal dimLineOffset As Single) As Single
            Return If(DimSettings.ProximityFixed, If(dimLineOffset < 0, -1, 1) * DimSettings.ExtensionWithOffset, dimLineOffset)
        End Function

        ''' <summary>
        ''' 1 when the point lies left of the line from start to end (or on it), else -1.
        ''' </summary>
        Private Shared Function SideOf(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal point As PointF) As Single
            Return If(LinearMath.SignOfDeterminantOfVectors(startPoint, endPoint, point) < 0, -1, 1)
        End Function

        ''' <summary>
        ''' Leaders as FtInDraw draws them: an arrow at startPoint, a line to shoulderPoint, a tail
        ''' of tail and the text past its end. In relative mode the leader starts at the last point
        ''' and shoulderPoint is an offset from it. EntryMode is left at FtInAbsolute and the last
        ''' point at startPoint.
        ''' </summary>
        Private Sub AddLeader(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal tail As PointF, ByVal text As String)
            If EntryMode = FtInDraw.EntryModes.FtInRelative Then
                startPoint = LastPoint
                shoulderPoint = New PointF(shoulderPoint.X + lastXValue, shoulderPoint.Y + lastYValue)
            End If
            EntryMode = FtInDraw.EntryModes.FtInAbsolute
            Dim tailEnd = New PointF(shoulderPoint.X + tail.X, shoulderPoint.Y + tail.Y)
            AddEntity(New netDxf.Entities.Leader({ToDxf(startPoint), ToDxf(shoulderPoint), ToDxf(tailEnd)}, StyleSnapshot()) With {.UserText = text}, LineColor)
            UpdateExtents(startPoint, shoulderPoint, tailEnd)
            LastPoint = startPoint
        End Sub

        Public Sub DrawLeader(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeader
            DrawLeader(startPoint, New PointF(startPoint.X + deltaX, startPoint.Y + deltaY), shoulderLength, text)
        End Sub

        ''' <summary>
        ''' The tail runs shoulderLength horizontally (left when negative).
        ''' </summary>
        Public Sub DrawLeader(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeader
            AddLeader(startPoint, shoulderPoint, New PointF(shoulderLength, 0), text)
        End Sub

        Public Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeaderVertical
            DrawLeaderVertical(startPoint, New PointF(startPoint.X + deltaX, startPoint.Y + deltaY), shoulderLength, text)
        End Sub

        ''' <summary>
        ''' The tail runs shoulderLength vertically (down when negative) and the text along it.
        ''' </summary>
        Public Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeaderVertical
            AddLeader(startPoint, shoulderPoint, New PointF(0, shoulderLength), text)
        End Sub

        ''' <summary>
        ''' The points are converted as PointFIsoToPointF converts them (moving the last point in
        ''' relative mode) and dimensioned as an aligned dimension on the side dimLineDirection
        ''' points to from the start.
        ''' </summary>
        Public Sub DrawDimensionIsometric(ByVal startPoint As FtInDraw.PointFIso, ByVal endPoint As FtInDraw.PointFIso, ByVal dimLineDirection As FtInDraw.PointFIso, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionIsometric
            Dim point1 = PointFIsoToPointF(startPoint)
            Dim point2 = PointFIsoToPointF(endPoint)
            Dim direction = IsoToPlane(dimLineDirection.X, dimLineDirection.Y, dimLineDirection.Z)
            DrawDimensionAligned(point1, point2, New PointF(point1.X + direction.X, point1.Y + direction.Y), text)
        End Sub

        ' Aligned: the dimension line runs parallel to the points, dimLineOffset to the left of the
        ' line from the left point to the right one (a negative offset to its right), or through
        ' pointOnDimLine.
        Public Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(New PointF(startX, startY), endPoint, dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(startPoint, New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(New PointF(startX, startY), New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            If startPoint.X > endPoint.X Then LinearMath.SwapPoints(startPoint, endPoint)
            Dim offset = LinearMath.DegreesDistance(LinearMath.AngleOfLine(startPoint, endPoint) + 90, DimLineDistance(dimLineOffset))
            AddDimension(startPoint, endPoint, New PointF(startPoint.X + offset.X, startPoint.Y + offset.Y), Nothing, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(New PointF(startX, startY), endPoint, pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(startPoint, New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            DrawDimensionAligned(New PointF(startX, startY), New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionAligned(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionAligned
            If startPoint.X > endPoint.X Then LinearMath.SwapPoints(startPoint, endPoint)
            If DimSettings.ProximityFixed Then
                DrawDimensionAligned(startPoint, endPoint, SideOf(startPoint, endPoint, pointOnDimLine), text)
            Else
                AddDimension(startPoint, endPoint, pointOnDimLine, Nothing, text)
            End If
        End Sub

        ' Horizontal: the dimension line runs dimLineOffset above the higher point (a negative
        ' offset below the lower one), or through pointOnDimLine.
        Public Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(New PointF(startX, startY), endPoint, dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(startPoint, New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(New PointF(startX, startY), New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            Dim y = If(dimLineOffset < 0, Math.Min(startPoint.Y, endPoint.Y), Math.Max(startPoint.Y, endPoint.Y)) + DimLineDistance(dimLineOffset)
            AddDimension(startPoint, endPoint, New PointF(startPoint.X, y), 0, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(New PointF(startX, startY), endPoint, pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(startPoint, New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            DrawDimensionHorizontal(New PointF(startX, startY), New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionHorizontal(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionHorizontal
            If DimSettings.ProximityFixed Then
                ' Above or below by the side pointOnDimLine is on, whichever way the points run.
                DrawDimensionHorizontal(startPoint, endPoint, SideOf(startPoint, endPoint, pointOnDimLine) * If(startPoint.X > endPoint.X, -1, 1), text)
            Else
                AddDimension(startPoint, endPoint, pointOnDimLine, 0, text)
            End If
        End Sub

        ' Vertical: a positive dimLineOffset puts the dimension line that far left of the points
        ' when they run upward and right of them when they run downward (a negative offset the
        ' other side), as FtInDraw's extension lines go; or it runs through pointOnDimLine.
        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), endPoint, dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(startPoint, New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineLocation As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            Dim distance = Math.Abs(DimLineDistance(dimLineLocation))
            Dim x = If((startPoint.Y < endPoint.Y) Xor (dimLineLocation < 0),
                       Math.Min(startPoint.X, endPoint.X) - distance,
                       Math.Max(startPoint.X, endPoint.X) + distance)
            AddDimension(startPoint, endPoint, New PointF(x, startPoint.Y), 90, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), endPoint, pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(startPoint, New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), New PointF(endX, endY), pointOnDimLine, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal pointOnDimLine As PointF, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            ' The lower point first, as in FtInDraw; then left of the upward line means side 1.
            If startPoint.Y > endPoint.Y Then LinearMath.SwapPoints(startPoint, endPoint)
            If DimSettings.ProximityFixed Then
                DrawDimensionVertical(startPoint, endPoint, SideOf(startPoint, endPoint, pointOnDimLine), text)
            Else
                AddDimension(startPoint, endPoint, pointOnDimLine, 90, text)
            End If
        End Sub

#End Region

    End Class

End Namespace
