Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Namespace SYVEZA
    Public Class FtInDraw : Implements IFtInDraw, IDisposable

        ' Private variables
        Private canvasGraphics As Graphics = Nothing ' screen
        Private metafileGraphics As Graphics = Nothing ' metafile
        Private screenHdc As IntPtr = IntPtr.Zero ' screen hdc
        Private drawingMetafile As Metafile = Nothing ' metafile
        Private converter As FtInConverter = New FtInConverter()
        Private currentXValue As Single                 ' Holds CurrentX value
        Private currentYValue As Single                 ' Holds CurrentY value
        Private maxXValue As Nullable(Of Single)        ' Holds MaxX value
        Private maxYValue As Nullable(Of Single)        ' Holds MaxY value
        Private minXValue As Nullable(Of Single)        ' Holds MinX value
        Private minYValue As Nullable(Of Single)        ' Holds MinY value
        Private drawingPen As Pen                       ' Pen used to draw with 
        Private currentLineColor As Color = Color.Black ' the current pen color
        Private previousLineColor As Color = Color.Black ' the previous pen color
        Private mirroredX As Boolean                    ' indicates if mirrored on X axis
        Private originOffset As PointF = New PointF(0, 0) ' offset amount from origin
        Private drawingUnits As System.Drawing.GraphicsUnit = GraphicsUnit.Inch ' default units
        Private disposedValue As Boolean = False   ' to detect redundant calls
        Private drawingSuspendedValue As Boolean   ' suspends drawing/text entry
        Private projectTitleValue As String        ' title of project
        Private canvasRect As RectangleF = New RectangleF(0, 0, 0, 0) ' size of the Canvas
        Private backColorValue As Color = Color.White ' canvas background color
        Private fillColorValue As Color            ' fill color
        Private destinationValue As DestinationType = DestinationType.Screen
        Private marginValue As Single              ' margin used for screen drawing
        Private landscapeValue As Boolean          ' indicates orientation of paper for printing/preview printing
        Private pageBoundsValue As Rectangle       ' the real size of the paper
        Private marginBoundsValue As Rectangle     ' the size of the printable surface

        Private screenScaleFactorValue As Single = 1 ' Holds screen drawings
        Private entryModeValue As EntryModes
        Private lastXValue As Single               ' Holds LastX value
        Private lastYValue As Single               ' Holds LastY value
        Private lastX3DValue As Single             ' Holds lastx value for isometric drawings
        Private lastY3DValue As Single             ' Holds lasty value for isometric drawings
        Private lastZ3DValue As Single             ' Holds lastz value for isometric drawings

        Private textSettingsValue As TextSettings = New TextSettings() ' Holds the TextSettings
        Private lastTextPointValue As PointF = New PointF(0, 0) ' records the insertion point for writing text
        Private dimAngle As Single                 ' Holds angle of the dimension line
        Private extAngle As Single                 ' Holds angle of the extension lines
        Private dimLength As Single                ' Holds length of the measured distance
        Private dimText As String = String.Empty   ' Holds text to be written

        ' Define variables used to determine the points used in the drawing of
        ' the dimension elements of various types  
        Private arrowsOutOffset As PointF          ' Holds arrow direction for arrows out dimension lines
        Private arrowsOutOffset1 As PointF         ' Holds arrow direction for pt1 arrow end
        Private arrowsOutOffset2 As PointF         ' Holds arrow direction for pt2 arrow end
        Private extOffset As PointF                ' Holds extension line offset
        Private extAbove As PointF                 ' Extension line distance above the dimension line
        Private ext1Offset As PointF               ' dimension line extension offset (from the drawing) for the first extension line
        Private ext2Offset As PointF               ' dimension line extension offset (from the drawing) for the second extension line
        Private textOffsetVector As PointF         ' text offset
        Private textPoint As PointF                ' insertion point for dimension text strings
        Private textAngle As Single                ' angle of the dimension text
        Private ext1Length As Single               ' length of the first extension line
        Private ext2Length As Single               ' length of the second extension line
        Private dimSide As Integer                 ' side of the measured line the dimension is drawn on

        'Private fields
        Private dimSettingsValue As DimensionSettings = New DimensionSettings()
        Private lastDimPoint1Value As PointF = New PointF(0, 0)
        Private lastDimPoint2Value As PointF = New PointF(0, 0)

        ''' <summary>
        ''' Defaults are inch base units and feet-and-inches display to the nearest sixteenth. Any
        ''' exception here is swallowed, leaving whatever was set before it.
        ''' </summary>
        Public Sub New()

            Dim conv As FtInConverter

            Try
                ' Set initial conditions for the conversion object 
                conv = Me.FTInConverter
                conv.BaseUnits = FtInConverter.BaseUnit.InchBase
                conv.DecimalPlaces = 0
                conv.DisplayUnits = FtInConverter.FtInUnits.FractionalFeetInches
                conv.FractionalAccuracy = FtInConverter.Denominators.Sixteenth
                conv.ShowDash = True
                conv.ShowMMSeparator = True
                conv.ShowUnits = True

                ' Set initial attributes of the Pen used to write with
                drawingPen = New Pen(System.Drawing.Color.Black)
                ' A width of 0 makes GDI+ draw the thinnest line the device allows, whatever the
                ' transform.
                drawingPen.Width = 0
                ' Setting DashPattern switches the pen to a custom dash style. NewDrawing sets
                ' Solid again, so this pattern is only seen if a custom style is chosen later.
                drawingPen.DashPattern = {2, 2}
            Catch
            End Try

        End Sub

#Region "IDisposable Support"

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If drawingPen IsNot Nothing Then drawingPen.Dispose()
                If metafileGraphics IsNot Nothing Then metafileGraphics.Dispose()
                If drawingMetafile IsNot Nothing Then drawingMetafile.Dispose()
                If canvasGraphics IsNot Nothing Then canvasGraphics.Dispose()
                drawingPen = Nothing
                currentLineColor = Nothing
                previousLineColor = Nothing
                metafileGraphics = Nothing
                drawingMetafile = Nothing
                canvasGraphics = Nothing
                converter = Nothing
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region

#Region "FtInDraw specific methods"
        ''' <summary>
        ''' Only PlayDrawing reads this flag. Drawing calls keep recording into the metafile while
        ''' it is set.
        ''' </summary>
        Public Property DrawingSuspended() As Boolean Implements IFtInDraw.DrawingSuspended
            Get
                Return drawingSuspendedValue
            End Get
            Set(ByVal value As Boolean)
                drawingSuspendedValue = value
            End Set
        End Property
        Public Sub SuspendDrawing() Implements IFtInDraw.SuspendDrawing
            DrawingSuspended = True
        End Sub
        Public Sub ResumeDrawing() Implements IFtInDraw.ResumeDrawing
            DrawingSuspended = False
        End Sub
#End Region

#Region "Converter properties"
        ' FTInConverter property will expose the internal converter property used by FtInDraw
        Public ReadOnly Property FTInConverter() As FtInConverter Implements IFtInDraw.FtInConverter
            Get
                ' The same converter instance is returned every time, so changes made through it
                ' affect all later dimension text.
                Return converter
            End Get
        End Property

        ' BaseUnits will expose the internal converter's base units used by FtInDraw
        Public Property BaseUnits() As FtInConverter.BaseUnit Implements IFtInDraw.BaseUnits
            Get
                Return FTInConverter.BaseUnits
            End Get
            Set(ByVal value As FtInConverter.BaseUnit)
                FTInConverter.BaseUnits = value
            End Set
        End Property

        ' DecimalPlaces will expose the number of decimal units used in formatting text for the
        ' drawing
        Public Property DecimalPlaces() As Integer Implements IFtInDraw.DecimalPlaces
            Get
                Return FTInConverter.DecimalPlaces
            End Get
            Set(ByVal value As Integer)
                FTInConverter.DecimalPlaces = value
            End Set
        End Property

        ' DisplayUnits will pass the specified unit to the embedded converter object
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

        Public Property ProjectTitle() As String Implements IFtInDraw.ProjectTitle
            Get
                Return Me.projectTitleValue
            End Get
            Set(ByVal value As String)
                Me.projectTitleValue = value
            End Set
        End Property

        ' Color of the drawing canvas
        Public Property BackColor() As Color Implements IFtInDraw.BackColor
            Get
                Return Me.backColorValue
            End Get
            Set(ByVal value As Color)
                Me.backColorValue = value
            End Set
        End Property

        ' Set's filled shapes color
        Public Property FillColor() As Color Implements IFtInDraw.FillColor
            Get
                Return Me.fillColorValue
            End Get
            Set(ByVal value As Color)
                Me.fillColorValue = value
            End Set
        End Property

        Public Property Destination() As DestinationType Implements IFtInDraw.Destination
            Get
                Return Me.destinationValue
            End Get
            Set(ByVal value As DestinationType)
                Me.destinationValue = value
            End Set
        End Property

        Public Property Margin() As Single Implements IFtInDraw.Margin
            Get
                Return Me.marginValue
            End Get
            Set(ByVal value As Single)
                Me.marginValue = value
            End Set
        End Property

        Public Property Landscape() As Boolean Implements IFtInDraw.Landscape
            Get
                Return Me.landscapeValue
            End Get
            Set(ByVal value As Boolean)
                Me.landscapeValue = value
            End Set
        End Property

        Public Property PageBounds() As Rectangle Implements IFtInDraw.PageBounds
            Get
                Return Me.pageBoundsValue
            End Get
            Set(ByVal value As Rectangle)
                Me.pageBoundsValue = value
            End Set
        End Property

        Public Property MarginBounds() As Rectangle Implements IFtInDraw.MarginBounds
            Get
                Return Me.marginBoundsValue
            End Get
            Set(ByVal value As Rectangle)
                Me.marginBoundsValue = value
            End Set
        End Property

        Public ReadOnly Property DrawingBounds() As RectangleF Implements IFtInDraw.DrawingBounds
            Get
                ' Nullable.Value throws InvalidOperationException when nothing has been recorded
                ' since ClearDrawing or NewDrawing, so at least one point is needed. A single
                ' point gives zero width and height.
                Return New RectangleF(Me.minXValue.Value, Me.minYValue.Value, Me.maxXValue.Value - Me.minXValue.Value, Me.maxYValue.Value - Me.minYValue.Value)
            End Get
        End Property

        Public ReadOnly Property CanvasBounds() As RectangleF Implements IFtInDraw.CanvasBounds
            Get
                Return canvasRect
            End Get
        End Property

        Public ReadOnly Property CanvasWidthHeightRatio() As Single Implements IFtInDraw.CanvasWidthHeightRatio
            Get
                Dim a As Single
                Dim b As Single

                ' Compares the canvas width against the drawing width, each scaled by the other's
                ' height. Above 1 means the canvas is relatively wider than the drawing. Zero
                ' products are replaced by 1 to avoid dividing by zero. Example: an 800 x 400
                ' canvas and a 100 x 100 drawing give 80000 / 40000 = 2.
                a = Math.Abs(Canvas.VisibleClipBounds.Width * (MaxY.Value - MinY.Value))
                If a = 0 Then a = 1
                b = Math.Abs(Canvas.VisibleClipBounds.Height * (MaxX.Value - MinX.Value))
                If b = 0 Then b = 1
                Return a / b
            End Get
        End Property

        ''' <summary>
        ''' Values above 1 enlarge Screen and PrintPreview recordings in NewDrawing and make
        ''' EndDrawing add its corner crosses. 1 or less has no effect.
        ''' </summary>
        Public Property ScreenScaleFactor() As Single Implements IFtInDraw.ScreenScaleFactor
            Get
                Return Me.screenScaleFactorValue
            End Get
            Set(ByVal value As Single)
                Me.screenScaleFactorValue = value
            End Set
        End Property

        ' Returns the scale factor used to fit the drawing onto its destination
        Public ReadOnly Property ScaleFactor() As Single Implements IFtInDraw.ScaleFactor
            Get
                Dim a As Single      ' temporary scale factor
                Dim b As Single      ' temporary scale factor from width side
                Dim c As Single      ' temporary scale factor from height side

                ' Printer and PrintPreview fit into MarginBounds, and Screen into the canvas less
                ' Margin on each side. Taking the smaller of the width and height ratios makes
                ' both dimensions fit. Example: MarginBounds 800 x 1000 and a 400 x 250 drawing
                ' give ratios 2 and 4, so 2. Dxf output is not scaled.
                If Me.Destination = DestinationType.Printer OrElse Me.Destination = DestinationType.PrintPreview Then
                    b = Me.MarginBounds.Width / Me.DrawingBounds.Width
                    c = Me.MarginBounds.Height / Me.DrawingBounds.Height
                    a = If(c < b, c, b)
                ElseIf Me.Destination = DestinationType.Screen Then
                    ' Example: an 800-wide canvas with Margin 20 leaves 760 for the drawing. A
                    ' zero-width or zero-height drawing gives an infinite ratio on that side, so
                    ' the other side decides.
                    b = (Me.CanvasBounds.Width - (Me.Margin * 2)) / Me.DrawingBounds.Width
                    c = (Me.CanvasBounds.Height - (Me.Margin * 2)) / Me.DrawingBounds.Height
                    a = If(c < b, c, b)
                ElseIf Me.Destination = DestinationType.Dxf Then
                    a = 1
                End If
                Return a
            End Get
        End Property

        Public Property Units() As System.Drawing.GraphicsUnit Implements IFtInDraw.Units
            Get
                Return drawingUnits
            End Get
            Set(ByVal value As System.Drawing.GraphicsUnit)
                ' Copied into both settings objects, so text and dimension sizes use the same unit
                ' as the drawing. NewDrawing reads it for PageUnit, so a change takes effect from
                ' the next drawing.
                drawingUnits = value
                DimSettings.Units = value
                TextSettings.Units = value
            End Set
        End Property

        Public Property Canvas() As Graphics Implements IFtInDraw.Canvas
            Get
                Return canvasGraphics
            End Get
            Set(ByVal value As Graphics)
                ' This object takes ownership of the Graphics. The previous one is disposed when
                ' replaced, and PlayDrawing disposes the current one. A Nothing or unusable
                ' Graphics is reported as a plain Exception.
                Try
                    If canvasGraphics IsNot Nothing Then
                        canvasGraphics.Dispose()
                        canvasGraphics = Nothing
                    End If
                    canvasGraphics = value
                    canvasGraphics.ResetTransform()

                    ' Record the size of the passed canvas
                    canvasRect.Width = canvasGraphics.VisibleClipBounds.Width
                    ' The size is taken once, here. Later changes to the Graphics clip are not
                    ' seen by ScaleFactor.
                    canvasRect.Height = canvasGraphics.VisibleClipBounds.Height

                Catch ex As Exception
                    Throw New System.Exception("Canvas object must be a valid Graphics object")
                End Try
            End Set
        End Property

        ' Cancels the entire drawing and resets the 
        ' properties to their default settings
        Public Sub ClearDrawing() Implements IFtInDraw.ClearDrawing
            ' Clears the extents to Nothing, so DrawingBounds, MinPoint and MaxPoint throw until
            ' something is drawn again. The origin offset, mirroring and settings are left as they
            ' are.
            If canvasGraphics IsNot Nothing Then
                canvasGraphics.Clear(Me.BackColor)
                canvasGraphics.ResetTransform()
            End If
            minXValue = Nothing
            minYValue = Nothing
            maxXValue = Nothing
            maxYValue = Nothing
            currentXValue = 0
            currentYValue = 0
            lastXValue = 0
            lastYValue = 0
            lastX3DValue = 0
            lastY3DValue = 0
            lastZ3DValue = 0
        End Sub

        ''' <summary>
        ''' Starts a new recording and requires Canvas. Extents and the current and last points are
        ''' cleared, EntryMode becomes FtInAbsolute and the dash style Solid. The origin offset,
        ''' mirroring, colours, units and both settings objects are kept. Set Units before calling,
        ''' because the metafile's PageUnit is taken from it here.
        ''' </summary>
        Public Sub NewDrawing() Implements IFtInDraw.NewDrawing
            ' Make sure the drawing canvas has been established
            If canvasGraphics Is Nothing Then Throw New System.NullReferenceException("Canvas Graphics object has not been set to a valid value.")

            ' Release HDC attached to screen if prior one is still in place
            If screenHdc <> IntPtr.Zero Then canvasGraphics.ReleaseHdc()

            ClearDrawing()

            ' Get new HDC for the screen
            screenHdc = canvasGraphics.GetHdc()

            ' Release a recording that was never played, then create a new metafile and use it on
            ' the screen to record drawing commands
            If metafileGraphics IsNot Nothing Then metafileGraphics.Dispose()
            If drawingMetafile IsNot Nothing Then drawingMetafile.Dispose()
            drawingMetafile = New Metafile(screenHdc, EmfType.EmfPlusDual)

            ' Release HDC from the screen
            canvasGraphics.ReleaseHdc()
            ' The screen HDC serves only as the reference device for the new metafile. GDI+ calls
            ' on canvasGraphics fail while an HDC is held, so it is released at once. Zero marks
            ' that none is held, which is what the check at the top of this method tests.
            screenHdc = IntPtr.Zero

            ' Create Graphics object from the metafile
            metafileGraphics = Graphics.FromImage(drawingMetafile)

            ' Setup static properties
            metafileGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            metafileGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Every co-ordinate recorded from here on is in Units (inches by default), not pixels.
            metafileGraphics.PageUnit = Me.Units

            ' Scale the recorded drawing by the screen scale factor
            If Me.ScreenScaleFactor > 1 AndAlso (Me.Destination = DestinationType.Screen OrElse Me.Destination = DestinationType.PrintPreview) Then
                ' Applied before the y flip below. EndDrawing relies on the same condition to add
                ' its corner crosses. Printer output is never enlarged.
                metafileGraphics.ScaleTransform(Me.ScreenScaleFactor, Me.ScreenScaleFactor)
            End If

            ' Invert the y-axis so that all y co-ordinates are interpreted bottom up
            ' this reduces the co-ordinate change to just the movement distance
            metafileGraphics.ScaleTransform(1, -1)

            ' Setup other graphic attributes used in drawing
            Me.EntryMode = EntryModes.FtInAbsolute
            ' Every new drawing resets the dash style to Solid, so a dash style chosen earlier
            ' must be set again after this call.
            Me.LineDashStyle = Drawing2D.DashStyle.Solid
        End Sub

        ' Terminates the current drawing picture and disposes
        ' any graphic objects that were created
        Public Sub EndDrawing() Implements IFtInDraw.EndDrawing
            ' Closes the recording. When ScreenScaleFactor is above 1 and the destination is
            ' Screen or PrintPreview, two small crosses are drawn first at the corners of the
            ' enlarged drawing. A metafile created without a frame takes its bounds from what is
            ' drawn on it, so the crosses widen those bounds to the scaled size. Throws
            ' NullReferenceException if no recording is open, so it cannot be called twice in a
            ' row.
            Dim extraWidth As Single
            Dim extraHeight As Single
            Dim negativeAdjustX As Single
            Dim negativeAdjustY As Single
            Dim negativeOffsetX As Single
            Dim negativeOffsetY As Single
            Dim xx As Single

            ' Make sure the drawing graphics object exists
            If metafileGraphics Is Nothing Then Throw New System.NullReferenceException("Canvas Graphics object has not been established. Call SetCanvas")

            ' Reposition drawing to it's rightful location with offsets used by the
            ' viewport and window areas prior to closing it down
            If Me.ScreenScaleFactor > 1 AndAlso (Me.Destination = DestinationType.Screen OrElse Me.Destination = DestinationType.PrintPreview) Then

                ' Calculate the exact delta width and height gained when scaling the drawing up
                extraWidth = Me.DrawingBounds.Width * Me.ScreenScaleFactor - Me.DrawingBounds.Width
                ' Extra size gained by scaling. Example: a width of 100 with ScreenScaleFactor 2
                ' gives 200 - 100 = 100.
                extraHeight = Me.DrawingBounds.Height * Me.ScreenScaleFactor - Me.DrawingBounds.Height

                ' Calculate the additional adjustment required to move the expanded drawing back onto
                ' it's otherwise centered position
                If Me.MinX.Value < 0 Then
                    ' Share of the extra width that lies left of zero, in proportion to how far
                    ' MinX is below zero. Example: MinX -20, width 100 and extra 100 give 20 on
                    ' the left, and the remaining 80 goes to the right corner.
                    negativeAdjustX = Math.Abs(Me.MinX.Value) / Me.DrawingBounds.Width * extraWidth
                    negativeOffsetX = extraWidth - negativeAdjustX
                End If

                ' Same split for the height, using MinY.
                If Me.MinY.Value < 0 Then
                    negativeAdjustY = Math.Abs(Me.MinY.Value) / Me.DrawingBounds.Height * extraHeight
                    negativeOffsetY = extraHeight - negativeAdjustY
                End If

                ' Draw a point at the position where the left bottom corner is
                xx = (minXValue - negativeAdjustX).Value
                Dim yy As Single = (minYValue - negativeAdjustY).Value
                ' DrawPoint draws through DrawLine, so these crosses also extend MinX, MaxX, MinY
                ' and MaxY. PlayDrawing reads those extents after this method, so ScaleFactor
                ' includes the crosses.
                Me.DrawPoint(New PointF(xx, yy), 1)

                ' Draw a point at the position where the right upper corner is
                xx = (maxXValue + negativeOffsetX).Value
                yy = (maxYValue + negativeOffsetY).Value
                Me.DrawPoint(New PointF(xx, yy), 1)
            End If

            ' Dispose of the other graphic objects
            metafileGraphics.Dispose()
            ' From here on, PlayDrawing and every drawing method that tests metafileGraphics do
            ' nothing until NewDrawing opens a new recording.
            metafileGraphics = Nothing
        End Sub

        ' Plays drawing to the output specified by DestinationObject.
        Public Sub PlayDrawing() Implements IFtInDraw.PlayDrawing
            ' Closes the recording and plays it once onto Canvas. It returns without drawing when
            ' no recording is open, when DrawingSuspended is set, or when Destination is Dxf.
            ' Afterwards the canvas Graphics and the metafile are both disposed and cleared, so
            ' Canvas must be assigned and NewDrawing called again before the next play. A second
            ' call in a row finds metafileGraphics cleared by EndDrawing and returns at once.
            Dim scale As Single

            ' If metafile is not valid, exit now
            If metafileGraphics Is Nothing Then Exit Sub

            ' If drawing has been suspended then exit immediately
            If Me.DrawingSuspended Then Exit Sub

            ' If destination = Dxf then metafile was destroyed at time call occurred
            If Me.Destination = DestinationType.Dxf Then Exit Sub

            ' Close the metafile before playing it back
            EndDrawing()

            ' Play back the metafile to the desired destination object
            Dim srcPoint As PointF = New PointF(0, 0)

            ' Look up the calling method's name
            Dim currentMethod As String = (New System.Diagnostics.StackFrame(2, True)).GetMethod.Name

            If scale <> 0 Then
                canvasGraphics.ScaleTransform(scale, scale)
            ElseIf Me.Destination = DestinationType.Printer OrElse Me.Destination = DestinationType.PrintPreview Then
                ' Printer and PrintPreview. ScaleFactor is the smaller of the
                ' MarginBounds-to-drawing ratios, so the whole drawing fits the printable area.
                ' Graphics transform calls prepend by default, so each translation below acts on
                ' points before this scale. That is why page distances are divided by ScaleFactor
                ' to turn them into drawing units.
                canvasGraphics.ScaleTransform(Me.ScaleFactor, Me.ScaleFactor)

                If Me.Destination = DestinationType.PrintPreview Then
                    If Me.MinX.Value < 0 OrElse Me.MinY.Value < 0 Then
                        ' When the drawing reaches left of or below zero, it is shifted by the
                        ' absolute extents so the negative co-ordinates still land on the page.
                        canvasGraphics.TranslateTransform(Math.Abs(Me.MinX.Value), Math.Abs(Me.MaxY.Value))
                    End If
                    ' Example: with a left margin of 100 and a ScaleFactor of 4, the shift is 25
                    ' drawing units, which becomes 100 after scaling.
                    canvasGraphics.TranslateTransform(Me.MarginBounds.Left / Me.ScaleFactor, Me.MarginBounds.Top / Me.ScaleFactor)
                Else
                    ' Add the margin to ensure the page offsets are corrected completely
                    canvasGraphics.TranslateTransform(Me.MarginBounds.Left / Me.ScaleFactor, Me.MarginBounds.Top / Me.ScaleFactor)

                    ' Center the image on the page
                    ' 1. Calculate the excess space when comparing page size to canvas size
                    Dim newX As Single
                    Dim newY As Single

                    ' In portrait the canvas width and height are compared crosswise against the
                    ' page, so the excess space is worked out for the paper's orientation.
                    newX = Me.PageBounds.Width - If(Me.Landscape, Me.CanvasBounds.Width, Me.CanvasBounds.Height)
                    newY = Me.PageBounds.Height - If(Me.Landscape, Me.CanvasBounds.Height, Me.CanvasBounds.Width)

                    ' The excess page space is converted to drawing units by dividing by
                    ' ScaleFactor before the shift, for the same reason as the margin shift above.
                    canvasGraphics.TranslateTransform(CSng(-(newX / Me.ScaleFactor / 1.5)), CSng(-(newY / Me.ScaleFactor / 1.5)))

                End If

                ' 2. Center the drawing on the page based on it's smallest dimension
                canvasGraphics.TranslateTransform(CSng(Me.MarginBounds.Width / 2 / Me.ScaleFactor - Me.DrawingBounds.Width / 2), 0)
                ' Together with the line above, this moves the drawing to the middle of the
                ' printable area: half the area in drawing units minus half the drawing. Example:
                ' MarginBounds 800 wide, ScaleFactor 2 and a drawing 300 wide give 800 / 2 / 2 -
                ' 150 = 50.
                canvasGraphics.TranslateTransform(0, CSng(Me.MarginBounds.Height / 2 / Me.ScaleFactor - Me.DrawingBounds.Height / 2))

                ' Ensure the output units are injected into the drawing
                If Me.Units = System.Drawing.GraphicsUnit.Inch Then
                    ' Prepended, so this acts on the metafile's co-ordinates before every
                    ' transform set above. 0.01 is one hundredth; the millimetre branch uses
                    ' 0.254, which is 25.4 / 100.
                    canvasGraphics.ScaleTransform(0.01, 0.01, Drawing2D.MatrixOrder.Prepend)
                ElseIf Units = GraphicsUnit.Millimeter Then
                    canvasGraphics.ScaleTransform(0.254, 0.254, Drawing2D.MatrixOrder.Prepend)
                End If
            ElseIf Me.Destination = DestinationType.Screen Then
                ' Screen. Every transform in this branch is prepended, including the calls without
                ' an order argument, since that is the Graphics default. A recorded point
                ' therefore passes through them in reverse order of the calls: unit scale first,
                ' then the margin shift, then the centring shifts, and ScaleFactor last.
                canvasGraphics.ScaleTransform(Me.ScaleFactor, Me.ScaleFactor, Drawing2D.MatrixOrder.Prepend)

                ' Half the usable canvas width (the canvas minus both margins) in drawing units.
                ' Example: an 800 px canvas with Margin 20 and ScaleFactor 2 gives (800 - 40) / 2
                ' / 2 = 190.
                canvasGraphics.TranslateTransform((Me.CanvasBounds.Width - (Me.Margin * 2)) / 2 / Me.ScaleFactor, 0, Drawing2D.MatrixOrder.Prepend) ' add margin to center offset
                ' Subtracting half the drawing width centres the drawing on that point. The two
                ' height lines below do the same vertically.
                canvasGraphics.TranslateTransform(-(Me.DrawingBounds.Width / 2), 0, Drawing2D.MatrixOrder.Prepend)

                canvasGraphics.TranslateTransform(0, (Me.CanvasBounds.Height - (Me.Margin * 2)) / 2 / Me.ScaleFactor) ' add margin to center offset
                canvasGraphics.TranslateTransform(0, -(Me.DrawingBounds.Height / 2), Drawing2D.MatrixOrder.Prepend)

                ' Pushes the drawing past the left and top margin. It is divided by ScaleFactor
                ' because the scale is applied after it.
                canvasGraphics.TranslateTransform(Me.Margin / Me.ScaleFactor, Me.Margin / Me.ScaleFactor)

                ' Ensure the output units are injected into the drawing. The pens start again from
                ' no transform, so each play applies the unit scale to them once.
                drawingPen.ResetTransform()
                dimSettingsValue.Pen.ResetTransform()
                If Me.Units = System.Drawing.GraphicsUnit.Inch Then
                    ' Scales by 1 / DPI, about 0.0104 at 96 DPI. The millimetre branch uses 25.4 /
                    ' DPI, about 0.2646 at 96 DPI.
                    canvasGraphics.ScaleTransform(1 / canvasGraphics.DpiX, 1 / canvasGraphics.DpiY, Drawing2D.MatrixOrder.Prepend)
                    ' Then adjust the pen width to adjust for the scale factor set on the graphics object just above
                    drawingPen.ScaleTransform(1 / canvasGraphics.DpiX, 1 / canvasGraphics.DpiY, Drawing2D.MatrixOrder.Prepend)
                    ' The drawing pen and the dimension pen get the same factor as the playback,
                    ' so line widths follow it.
                    dimSettingsValue.Pen.ScaleTransform(1 / canvasGraphics.DpiX, 1 / canvasGraphics.DpiY, Drawing2D.MatrixOrder.Prepend)
                ElseIf Units = GraphicsUnit.Millimeter Then
                    canvasGraphics.ScaleTransform(CSng((1 / canvasGraphics.DpiX) * 25.4), CSng((1 / canvasGraphics.DpiY) * 25.4), Drawing2D.MatrixOrder.Prepend)
                    ' Then adjust the pen width to adjust for the scale factor set on the graphics object just above
                    drawingPen.ScaleTransform(CSng((1 / canvasGraphics.DpiX) * 25.4), CSng((1 / canvasGraphics.DpiY) * 25.4), Drawing2D.MatrixOrder.Prepend)
                    dimSettingsValue.Pen.ScaleTransform(CSng((1 / canvasGraphics.DpiX) * 25.4), CSng((1 / canvasGraphics.DpiY) * 25.4), Drawing2D.MatrixOrder.Prepend)
                End If
            End If

            ' Create delegate for the EnumerateMetafile method
            Dim cb As Graphics.EnumerateMetafileProc = New Graphics.EnumerateMetafileProc(AddressOf PlayCallBack)

            ' Begin the rendering proccess
            canvasGraphics.EnumerateMetafile(drawingMetafile, srcPoint, cb)

            ' Restore transform
            canvasGraphics.ResetTransform()

            ' Release the metafile's resources
            canvasGraphics.Dispose()
            ' Once assigned through Canvas, the canvas Graphics belongs to this object, so it is
            ' disposed here together with the metafile.
            drawingMetafile.Dispose()

            ' Destroy drawing objects
            canvasGraphics = Nothing
            drawingMetafile = Nothing
        End Sub

        ''' <summary>
        ''' Called by EnumerateMetafile once per record. PlayRecord takes a Byte array, so the
        ''' unmanaged record data is first copied into managed memory. Records without data are
        ''' played with a Nothing array.
        ''' </summary>
        Private Function PlayCallBack(recordType As EmfPlusRecordType, flags As Integer, dataSize As Integer, data As IntPtr, callbackData As PlayRecordCallback) As Boolean
            Dim dataArray() As Byte = Nothing

            ' Copy the record data so that it can be played back
            If data <> IntPtr.Zero Then
                ' VB arrays are declared by upper bound, so this holds dataSize + 1 bytes; only
                ' the first dataSize are filled.
                ReDim dataArray(dataSize)
                System.Runtime.InteropServices.Marshal.Copy(data, dataArray, 0, dataSize)
            End If

            ' play the record
            drawingMetafile.PlayRecord(recordType, flags, dataSize, dataArray)

            ' Returning True lets EnumerateMetafile go on to the next record; False would end the
            ' playback early.
            Return True

        End Function

#End Region

#Region "Co-ordinate Translation properties and methods"

        Public Property EntryMode() As EntryModes Implements IFtInDraw.EntryMode
            Get
                Return Me.entryModeValue
            End Get
            Set(ByVal value As EntryModes)
                Me.entryModeValue = value
            End Set
        End Property

        Public Property CurrentX() As Single Implements IFtInDraw.CurrentX
            Get
                ' Reads 0 while no Canvas is set.
                If canvasGraphics IsNot Nothing Then
                    Return currentXValue
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Single)
                ' In relative mode the value is added to the current one. Example: CurrentX 5,
                ' then setting 3, gives 8.
                If entryModeValue = EntryModes.FtInAbsolute Then ' Absolute
                    currentXValue = value
                Else ' Relative
                    currentXValue = currentXValue + value
                End If
            End Set
        End Property

        Public Property CurrentY() As Single Implements IFtInDraw.CurrentY
            Get
                If canvasGraphics IsNot Nothing Then
                    Return currentYValue
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Single)
                If entryModeValue = EntryModes.FtInAbsolute Then ' Absolute
                    currentYValue = value
                Else ' Relative
                    currentYValue = currentYValue + value
                End If
            End Set
        End Property

        Public Property CurrentPoint() As PointF Implements IFtInDraw.CurrentPoint
            Get
                Return New PointF(currentXValue, currentYValue)
            End Get
            Set(ByVal value As PointF)
                ' Always absolute, whatever EntryMode is.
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

        Public Property LastX3D() As Single Implements IFtInDraw.LastX3D
            Get
                Return lastX3DValue
            End Get
            Set(ByVal value As Single)
                lastX3DValue = value
            End Set
        End Property

        Public Property LastY3D() As Single Implements IFtInDraw.LastY3D
            Get
                Return lastY3DValue
            End Get
            Set(ByVal value As Single)
                lastY3DValue = value
            End Set
        End Property

        Public Property LastZ3D() As Single Implements IFtInDraw.LastZ3D
            Get
                Return lastZ3DValue
            End Get
            Set(ByVal value As Single)
                lastZ3DValue = value
            End Set
        End Property

        Public Property LastPointIso() As PointFIso Implements IFtInDraw.LastPointIso
            Get
                Return New PointFIso(Me.LastX3D, Me.LastY3D, Me.LastZ3D)
            End Get
            Set(ByVal value As PointFIso)
                Me.LastX3D = value.X
                Me.LastY3D = value.Y
                Me.LastZ3D = value.Z
            End Set
        End Property

        Public Property MaxPoint() As Nullable(Of PointF) Implements IFtInDraw.MaxPoint
            Get
                ' Throws InvalidOperationException while no extents exist.
                Return New PointF(maxXValue.Value, maxYValue.Value)
            End Get
            Set(ByVal value As Nullable(Of PointF))
                ' Assigns directly, bypassing the grow-only rule of MaxX and MaxY. Nothing throws
                ' InvalidOperationException.
                maxXValue = value.Value.X
                maxYValue = value.Value.Y
            End Set
        End Property

        Public Property MaxX() As Nullable(Of Single) Implements IFtInDraw.MaxX
            Get
                Return maxXValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                ' Only ever grows: a value not greater than the stored one is ignored, so this
                ' feeds extents rather than assigning them. Use ClearDrawing or MaxPoint to
                ' replace the value. Setting Nothing while a value is stored throws
                ' InvalidOperationException from value.Value.
                If Not maxXValue.HasValue OrElse value.Value > maxXValue.Value Then
                    maxXValue = value
                End If
            End Set
        End Property

        Public Property MaxY() As Nullable(Of Single) Implements IFtInDraw.MaxY
            Get
                Return maxYValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not maxYValue.HasValue OrElse value.Value > maxYValue.Value Then
                    maxYValue = value
                End If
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
                ' Only ever shrinks, the mirror image of MaxX. Use ClearDrawing or MinPoint to
                ' replace the value.
                If Not minXValue.HasValue OrElse value.Value < minXValue.Value Then
                    minXValue = value
                End If
            End Set
        End Property

        Public Property MinY() As Nullable(Of Single) Implements IFtInDraw.MinY
            Get
                Return minYValue
            End Get
            Set(ByVal value As Nullable(Of Single))
                If Not minYValue.HasValue OrElse value.Value < minYValue.Value Then
                    minYValue = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Extents are kept in unshifted page terms: the origin offset is added back and, when
        ''' mirrored, x is negated first. Example: offset (10, 0) and mirrored, x = 3 gives 7.
        ''' Mirroring affects only x.
        ''' </summary>
        Private Sub UpdateExtents(ByVal x As Single, ByVal y As Single)
            Dim extentX As Single
            If Me.mirroredX = False Then
                extentX = x + originOffset.X
            Else
                extentX = (-x) + originOffset.X
            End If
            Me.MinX = extentX
            Me.MinY = y + originOffset.Y

            Me.MaxX = If(Me.mirroredX = False, x + originOffset.X, (-x) + originOffset.X)
            Me.MaxY = y + originOffset.Y
        End Sub

        Private Sub UpdateExtents(ByVal point As PointF)
            UpdateExtents(point.X, point.Y)
        End Sub

        Private Sub UpdateExtents(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            UpdateExtents(x1, y1)
            UpdateExtents(x2, y2)
        End Sub

        Private Sub UpdateExtents(ByVal points As IEnumerable(Of PointF))
            Dim point As PointF
            For Each point In points
                UpdateExtents(point.X, point.Y)
            Next
        End Sub

        Private Sub UpdateExtents(ByVal point1 As PointF, ByVal point2 As PointF)
            UpdateExtents(point1.X, point1.Y)
            UpdateExtents(point2.X, point2.Y)
        End Sub

        Private Sub UpdateExtents(ByVal corners As Tuple(Of PointF, PointF, PointF, PointF))
            With corners
                UpdateExtents(.Item1.X, .Item1.Y)
                UpdateExtents(.Item2.X, .Item2.Y)
                UpdateExtents(.Item3.X, .Item3.Y)
                UpdateExtents(.Item4.X, .Item4.Y)
            End With
        End Sub

        Public ReadOnly Property IsMirroredX() As Boolean Implements IFtInDraw.IsMirroredX
            Get
                Return Me.mirroredX
            End Get
        End Property

        ''' <summary>
        ''' Toggles, so two calls restore the original orientation. The flip goes onto the current
        ''' metafile transform, so it needs an open recording and acts together with any origin move
        ''' already made.
        ''' </summary>
        Public Sub MirrorX() Implements IFtInDraw.MirrorX
            Me.mirroredX = If(Me.mirroredX, False, True)
            metafileGraphics.ScaleTransform(-1, 1)
        End Sub

        ' MoveOrigin allows the user to move the origin location to some other location to facilitate drawing needs
        Public Sub MoveOrigin(ByVal delta As PointF) Implements IFtInDraw.MoveOrigin
            MoveOrigin(delta.X, delta.Y)
        End Sub

        ' MoveOrigin allows the user to move the origin location to some other location to facilitate drawing needs
        Public Sub MoveOrigin(ByVal deltaX As Single, ByVal deltaY As Single) Implements IFtInDraw.MoveOrigin
            ' Offsets accumulate; ResetOrigin undoes their sum in one step. UpdateExtents adds the
            ' same offset back, so extents stay in unshifted terms.
            originOffset.X += deltaX
            originOffset.Y += deltaY
            Me.metafileGraphics.TranslateTransform(deltaX, deltaY)
        End Sub

        ' ResetOrigin moves the origin back to its original location
        Public Sub ResetOrigin() Implements IFtInDraw.ResetOrigin
            ' Translates back by the negated total of all MoveOrigin calls.
            Me.metafileGraphics.TranslateTransform(originOffset.X * -1, originOffset.Y * -1)
            Me.originOffset = New PointF(0, 0)
        End Sub
#End Region

#Region "Text support properties and methods"

        ' TextSettings property exposes the text settings class object controlling the drawing of its text content when DrawText is called
        Public Property TextSettings() As ITextSettings Implements IFtInDraw.TextSettings
            Get
                Return Me.textSettingsValue
            End Get
            Set(ByVal value As ITextSettings)
                ' Only the concrete TextSettings is accepted, because DrawText and
                ' DrawDimensionText cast to it for Brush, SavePrivate and RestorePrivate. Anything
                ' else throws InvalidCastException.
                If TypeOf value Is TextSettings Then
                    Me.textSettingsValue = CType(value, TextSettings)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property ' TextSettings

        ' LastTextPoint exposes the insertion point used the last time the DrawText method was called.
        Public Property LastTextPoint() As PointF Implements IFtInDraw.LastTextPoint
            Get
                Return Me.lastTextPointValue
            End Get
            Set(ByVal value As PointF)
                Me.lastTextPointValue = value
            End Set
        End Property

        ' NewLineTextPoint exposes the insertion point of the line below the last text drawn,
        ' based on the current font setup.
        Public ReadOnly Property NewLineTextPoint() As PointF Implements IFtInDraw.NewLineTextPoint
            Get
                ' y falls because the drawing's y axis points up. Example: last text at y 10 with
                ' FontSize 0.25 and TextOffset 0.05 gives 9.7.
                Return New PointF(LastTextPoint.X, LastTextPoint.Y - TextSettings.FontSize - TextSettings.TextOffset)
            End Get
        End Property

        ' DrawText method draws a string of characters onto the metafile. 
        Public Sub DrawText(ByVal text As String, ByVal origin As PointF) Implements IFtInDraw.DrawText
            DrawText(text, origin.X, origin.Y, Me.TextSettings.Rotation)
        End Sub

        Public Sub DrawText(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single) Implements IFtInDraw.DrawText
            DrawText(text, origin.X, origin.Y, rotation)
        End Sub

        Public Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single) Implements IFtInDraw.DrawText
            DrawText(text, x, y, Me.TextSettings.Rotation)
        End Sub

        ''' <summary>
        ''' Records text at (x, y) in drawing co-ordinates, turned rotation degrees
        ''' counterclockwise, and adds its rotated box to the extents. Requires an open recording.
        ''' </summary>
        Public Sub DrawText(ByVal text As String, ByVal x As Single, ByVal y As Single, ByVal rotation As Single) Implements IFtInDraw.DrawText
            Dim currentState As Drawing2D.GraphicsState
            Dim xx As Single
            Dim yy As Single

            ' Save the current state of the graphics object
            currentState = metafileGraphics.Save

            ' Stored before any transform, so NewLineTextPoint works from the caller's point.
            Me.LastTextPoint = New PointF(x, y)

            ' Calculate adjustment required to get the text to align on the baseline
            ' instead of the top of the text cell
            LinearMath.DegreesDistance(90 - rotation, GetBaselineOffset(Me.TextSettings.Font) + Me.TextSettings.TextOffset, xx, yy)

            ' Move the axis system to the insertion point and flip it back for text
            metafileGraphics.TranslateTransform(x - xx, y + yy)
            ' Flips y back. Without it, the page-wide flip set in NewDrawing would draw the text
            ' upside down.
            metafileGraphics.ScaleTransform(1, -1)

            ' After the flip, positive GDI+ angles turn clockwise. Negating keeps rotation
            ' counterclockwise, as everywhere else in the drawing.
            If rotation <> 0 Then
                ' Rotate the current axis system to match the text orientation requested
                metafileGraphics.RotateTransform(-rotation)
            End If

            ' Create stringformat to hold text alignment information
            Dim sf As StringFormat

            ' Slant the text if requested
            If Me.TextSettings.Slant <> 0 Then
                ' Slant is in degrees and is converted to radians before Shear. Shear prepends, so
                ' it acts in the text's own rotated frame and the text leans along its baseline.
                Dim shearMatrix = metafileGraphics.Transform
                shearMatrix.Shear(CSng(Me.TextSettings.Slant * LinearMath.DegToRad), 0)
                metafileGraphics.Transform = shearMatrix
            End If

            ' Create string format which will define the alignment for this string
            sf = New StringFormat()
            sf.Alignment = Me.TextSettings.TextAlignment
            ' The cell top is placed at the origin, which is why the baseline offset worked out
            ' above is needed.
            sf.LineAlignment = StringAlignment.Near

            ' Draw the string
            metafileGraphics.DrawString(text, Me.TextSettings.Font, CType(Me.TextSettings, TextSettings).Brush, 0, 0, sf)

            ' Restore the current state of the graphics object
            metafileGraphics.Restore(currentState)

            ' Make note of the extents covered by this piece of text
            Dim extents = CalculateTextExtents(text, New PointF(x, y), rotation)
            ' Computed from the caller's point, because the state restore above has undone the
            ' local transforms.
            UpdateExtents(extents)
        End Sub

        Public Function GetBaselineOffset(ByVal f As Font) As Single Implements IFtInDraw.GetBaselineOffset
            Dim h As Single

            ' Ascent in points is the size times cell ascent over em height. The DpiY factors
            ' below cancel, leaving points / 72 inches. Example: 12 pt with an ascent of 0.9 em
            ' gives 10.8 pt, which is 0.15 in or 3.81 mm.
            h = (f.SizeInPoints / f.FontFamily.GetEmHeight(f.Style) * f.FontFamily.GetCellAscent(f.Style))
            h = h * (metafileGraphics.DpiY / 72)

            ' Every unit other than Inch is treated as millimetres.
            If (Units <> GraphicsUnit.Inch) Then
                Return CSng(h / metafileGraphics.DpiY * 25.4)
            Else
                Return h / metafileGraphics.DpiY
            End If

        End Function


        Public Function GetTextAscent(ByVal f As Font) As Single Implements IFtInDraw.GetTextAscent
            Dim h As Single

            h = (f.SizeInPoints / f.FontFamily.GetEmHeight(f.Style) * f.FontFamily.GetCellAscent(f.Style))
            h = h * (metafileGraphics.DpiY / 72)
            ' Printer and PrintPreview results are divided by a further 100, so the same font
            ' gives a different ascent for each destination. GetBaselineOffset has no such step.
            If Destination = DestinationType.Printer Or Destination = DestinationType.PrintPreview Then
                h = h / 100
            End If

            If (Units <> GraphicsUnit.Inch) Then
                Return CSng(h / metafileGraphics.DpiY * 25.4)
            Else
                Return h / metafileGraphics.DpiY
            End If

        End Function


        Public Function GetTextDescent(ByVal f As Font) As Single Implements IFtInDraw.GetTextDescent
            Dim h As Single

            h = (f.SizeInPoints / f.FontFamily.GetEmHeight(f.Style) * f.FontFamily.GetCellDescent(f.Style))
            h = h * (metafileGraphics.DpiY / 72)
            If Destination = DestinationType.Printer Or Destination = DestinationType.PrintPreview Then
                h = h / 100
            End If

            If (Units <> GraphicsUnit.Inch) Then
                Return CSng(h / metafileGraphics.DpiY * 25.4)
            Else
                Return h / metafileGraphics.DpiY
            End If

        End Function

        Public Function CalculateTextWidth(ByVal text As String) As Single Implements IFtInDraw.CalculateTextWidth
            Return metafileGraphics.MeasureString(text, Me.TextSettings.Font).Width
        End Function

        Private Function CalculateTextWidth(text As String, f As Font) As Single Implements IFtInDraw.CalculateTextWidth
            Return metafileGraphics.MeasureString(text, f).Width
        End Function

        Public Function CalculateDimTextWidth(ByVal text As String) As Single Implements IFtInDraw.CalculateDimTextWidth
            Return metafileGraphics.MeasureString(text, DimSettings.Font).Width
        End Function

        Public Function CalculateTextBounds(ByVal text As String) As SizeF Implements IFtInDraw.CalculateTextBounds
            Return metafileGraphics.MeasureString(text, Me.TextSettings.Font)
        End Function

        Public Function CalculateTextBounds(text As String, f As Font) As SizeF Implements IFtInDraw.CalculateTextBounds
            Return metafileGraphics.MeasureString(text, f)
        End Function

        ' Calculates the width of the text based on the font setup for the drawing object
        Private Function MeasureTextWidth(ByVal text As String, ByVal f As Font) As Integer
            ' Measures the exact character range rather than MeasureString's padded size. The 1000
            ' x 1000 layout box limits how much text is measured. The result is truncated to a
            ' whole number after adding 1.
            Dim s As StringFormat
            Dim layoutRect As RectangleF
            Dim InitialRect As RectangleF
            Dim characters() As CharacterRange

            ' Create/reset our instances
            s = New StringFormat
            InitialRect = New RectangleF(0, 0, 1000, 1000)

            ' Tell the StringFormat obj which chars to calc
            characters = {New CharacterRange(0, text.Length)}
            s.SetMeasurableCharacterRanges(characters)

            ' Get the width of the text using GDI+
            layoutRect = metafileGraphics.MeasureCharacterRanges(text, f, InitialRect, s)(0).GetBounds(metafileGraphics)
            Return CInt(Fix(layoutRect.Right + 1))   ' + 1 gives the location after the last character in the string
        End Function

        ' Returns the full extent of the rectangle that encompasses the text specified if it is to be
        ' placed at the origin using the font, angle of display and all the alignment characteristics
        ' of the text
        Public Function CalculateTextExtents(ByVal text As String, ByVal origin As PointF, ByVal rotation As Single) As Tuple(Of PointF, PointF, PointF, PointF) Implements IFtInDraw.CalculateTextExtents
            ' Returns the four corners as (bottom-start, top-start, bottom-end, top-end), matching
            ' where DrawText puts the text; the box rises FontSize above the insertion point. It
            ' uses TextSettings' current font, alignment and offsets, so the temporary overrides
            ' of DrawDimensionText apply.
            Dim sz As SizeF
            Dim x1 As Single
            Dim y1 As Single
            Dim x2 As Single
            Dim y2 As Single
            Dim x3 As Single
            Dim y3 As Single
            Dim x4 As Single
            Dim y4 As Single
            Dim dx As Single
            Dim dy As Single

            ' Get length of text in 2D units to help build text extents if required
            sz = CalculateTextBounds(text, Me.TextSettings.Font)

            ' If the rotation is 0 then the text is horizontal, otherwise the 
            ' rotation angle must be converted into a set of delta values to apply
            If rotation = 0 Then
                Select Case Me.TextSettings.TextAlignment
                    Case StringAlignment.Near
                        ' Left bottom point of text at the insertion point
                        x1 = origin.X
                        y1 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x2 = origin.X + sz.Width
                        y2 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x3 = origin.X
                        y3 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                        x4 = origin.X + sz.Width
                        y4 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                    Case StringAlignment.Center
                        ' Center on insertion point
                        x1 = origin.X - sz.Width / 2
                        y1 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x2 = origin.X + sz.Width / 2
                        y2 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x3 = origin.X - sz.Width / 2
                        y3 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                        x4 = origin.X + sz.Width / 2
                        y4 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                    Case StringAlignment.Far
                        x1 = origin.X - sz.Width
                        y1 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x2 = origin.X
                        y2 = origin.Y + Me.TextSettings.FontSize + Me.TextSettings.TextOffset
                        x3 = origin.X - sz.Width
                        y3 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                        x4 = origin.X
                        y4 = origin.Y - sz.Height + GetTextAscent(Me.TextSettings.Font) + GetTextDescent(Me.TextSettings.Font) + Me.TextSettings.TextOffset
                End Select
            Else
                Select Case Me.TextSettings.TextAlignment
                    Case StringAlignment.Near
                        ' For rotated text, rotation + 90 is the direction of the text's top and
                        ' rotation - 90 its bottom. The width is then laid along rotation for the
                        ' far corners.
                        LinearMath.DegreesDistance(rotation + 90, Me.TextSettings.FontSize, dx, dy)
                        x1 = origin.X + dx
                        y1 = origin.Y + dy

                        ' For offset from insertion points right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x2 = x1 + dx
                        y2 = y1 + dy

                        ' For offset from insertion point bottom side of extents
                        ' Add on text vertical elements to add positioning based on baseline positions
                        LinearMath.DegreesDistance(rotation - 90, sz.Height - GetTextAscent(Me.TextSettings.Font), dx, dy)
                        x3 = origin.X + dx
                        y3 = origin.Y + dy

                        ' For offset from insertion point right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x4 = x3 + dx
                        y4 = y3 + dy

                    Case StringAlignment.Center
                        ' Same routine as code segment above just with the offset done before the start point
                        ' (x1, y1) is calculated

                        LinearMath.DegreesDistance(rotation + 90, Me.TextSettings.FontSize, dx, dy)
                        x1 = origin.X + dx
                        y1 = origin.Y + dy
                        ' Center alignment starts the corners half the width back along the
                        ' baseline.
                        LinearMath.DegreesDistance(rotation, -(sz.Width / 2), dx, dy)
                        x1 += dx
                        y1 += dy

                        ' For offset from insertion points right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x2 = x1 + dx
                        y2 = y1 + dy

                        ' For offset from insertion point bottom side of extents
                        ' Add on text vertical elements to add positioning based on baseline positions
                        LinearMath.DegreesDistance(rotation - 90, sz.Height - GetTextAscent(Me.TextSettings.Font), dx, dy)
                        x3 = origin.X + dx
                        y3 = origin.Y + dy
                        LinearMath.DegreesDistance(rotation, -(sz.Width / 2), dx, dy)
                        x3 += dx
                        y3 += dy

                        ' For offset from insertion point right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x4 = x3 + dx
                        y4 = y3 + dy

                    Case StringAlignment.Far
                        LinearMath.DegreesDistance(rotation + 90, Me.TextSettings.FontSize, dx, dy)
                        x1 = origin.X + dx
                        y1 = origin.Y + dy
                        ' Far alignment starts the corners the full width back along the baseline.
                        LinearMath.DegreesDistance(rotation, -sz.Width, dx, dy)
                        x1 += dx
                        y1 += dy

                        ' For offset from insertion points right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x2 = x1 + dx
                        y2 = y1 + dy

                        ' For offset from insertion point bottom side of extents
                        ' Add on text vertical elements to add positioning based on baseline positions
                        LinearMath.DegreesDistance(rotation - 90, sz.Height - GetTextAscent(Me.TextSettings.Font), dx, dy)
                        x3 = origin.X + dx
                        y3 = origin.Y + dy
                        LinearMath.DegreesDistance(rotation, -sz.Width, dx, dy)
                        x3 += dx
                        y3 += dy

                        ' For offset from insertion point right side of extents
                        LinearMath.DegreesDistance(rotation, sz.Width, dx, dy)
                        x4 = x3 + dx
                        y4 = y3 + dy
                End Select
            End If
            Return New Tuple(Of PointF, PointF, PointF, PointF)(New PointF(x3, y3), New PointF(x1, y1), New PointF(x4, y4), New PointF(x2, y2))
        End Function

        ' RealWorldInchesToPixels returns the size of a real world inch in drawing units designated by the unit system in effect
        Public Function RealWorldInchesToPixels(ByVal desiredSizeInPixels As Integer) As Single Implements IFtInDraw.RealWorldInchesToPixels
            ' Converts a size in screen pixels into drawing units at the current fit. The usable
            ' canvas is turned into inches and divided by the drawing's extents, and the smaller
            ' ratio is the one that limits the fit. Example: a 960 px canvas at 96 DPI with Margin
            ' 48 leaves 9 in; a drawing 180 wide gives 0.05, and 12 px becomes 12 / 96 / 0.05 =
            ' 2.5 drawing units. Throws InvalidOperationException when no extents exist, since the
            ' Nullable quotient is then Nothing.
            Dim ratio As Single
            Dim ratio1 As Single
            Dim ratio2 As Single
            Dim actHeight As Single
            Dim actWidth As Single
            Dim ratioAct As Nullable(Of Single)

            actWidth = (Canvas.VisibleClipBounds.Width - Me.Margin - Me.Margin) * (1 / Me.Canvas.DpiX)
            ratioAct = Me.MaxX - Me.MinX
            ratioAct = actWidth / ratioAct
            'Ratio of canvas units to drawing units
            ratio1 = ratioAct.Value

            actHeight = (Canvas.VisibleClipBounds.Height - Me.Margin - Me.Margin) * (1 / Me.Canvas.DpiY)
            ratioAct = Me.MaxY - Me.MinY
            ratioAct = actHeight / ratioAct
            'Ratio of canvas units to drawing units
            ratio2 = ratioAct.Value

            If ratio2 < ratio1 Then
                ratio = desiredSizeInPixels / Me.Canvas.DpiY / ratio2
            Else
                ratio = desiredSizeInPixels / Me.Canvas.DpiY / ratio1
            End If

            Return ratio
        End Function

        ''' <summary>
        ''' Destination Dxf matches no branch, so 0 is returned.
        ''' </summary>
        Public Function RealWorldInchesToCanvasUnits(ByVal desiredSize As Single) As Single Implements IFtInDraw.RealWorldInchesToCanvasUnits
            If Me.Destination = DestinationType.Screen Then
                Return RealWorldInchesToScreenUnits(desiredSize)
            ElseIf Me.Destination = DestinationType.Printer Or Me.Destination = DestinationType.PrintPreview Then
                Return RealWorldInchesToPrinterUnits(desiredSize)
            End If
        End Function

        ''' <summary>
        ''' The same fit ratio as RealWorldInchesToPixels, but the input is already inches on the
        ''' canvas. Example: at a ratio of 0.05, 0.125 in becomes 2.5 drawing units.
        ''' </summary>
        Public Function RealWorldInchesToScreenUnits(ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.RealWorldInchesToScreenUnits
            Dim ratio As Single
            Dim ratio1 As Single
            Dim ratio2 As Single
            Dim actHeight As Single
            Dim actWidth As Single
            Dim ratioAct As Nullable(Of Single)

            actWidth = (Canvas.VisibleClipBounds.Width - Me.Margin - Me.Margin) * (1 / Me.Canvas.DpiX)
            ratioAct = Me.MaxX - Me.MinX
            ratioAct = actWidth / ratioAct
            'Ratio of canvas units to drawing units
            ratio1 = ratioAct.Value

            actHeight = (Canvas.VisibleClipBounds.Height - Me.Margin - Me.Margin) * (1 / Me.Canvas.DpiY)
            ratioAct = Me.MaxY - Me.MinY
            ratioAct = actHeight / ratioAct
            'Ratio of canvas units to drawing units
            ratio2 = ratioAct.Value

            If ratio2 < ratio1 Then
                ratio = desiredRealWorldSize / ratio2
            Else
                ratio = desiredRealWorldSize / ratio1
            End If

            Return ratio
        End Function

        ' RealWorldInchesToPrinterUnits returns the size of a real world inch in drawing units designated by the unit system in effect
        Public Function RealWorldInchesToPrinterUnits(ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.RealWorldInchesToPrinterUnits
            Dim ratio As Single
            Dim ratio1 As Single
            Dim ratio2 As Single
            Dim actHeight As Single
            Dim actWidth As Single
            Dim ratioAct As Nullable(Of Single)

            ' Printer clip bounds are taken as hundredths of an inch, the default page unit of
            ' printer Graphics, so dividing by 100 gives inches. Example: 850 becomes 8.5.
            actWidth = Canvas.VisibleClipBounds.Width / 100
            ratioAct = Me.MaxX - Me.MinX
            ratioAct = actWidth / ratioAct
            'Ratio of canvas units to drawing units
            ratio1 = ratioAct.Value

            actHeight = Canvas.VisibleClipBounds.Height / 100
            ratioAct = Me.MaxY - Me.MinY
            ratioAct = actHeight / ratioAct
            'Ratio of canvas units to drawing units
            ratio2 = ratioAct.Value

            If ratio2 < ratio1 Then
                ratio = desiredRealWorldSize / ratio2
            Else
                ratio = desiredRealWorldSize / ratio1
            End If

            Return ratio
        End Function

        ' Calculates the line height needed for the printer device based on the drawing's actual height
        ' and width so that the resulting text is of the desired line height provided in the call.
        Public Function CalculatePrinterLineHeight(ByVal drawingHeight As Single, ByVal drawingWidth As Single, ByVal desiredRealWorldSize As Single) As Single Implements IFtInDraw.CalculatePrinterLineHeight
            Dim ratio As Single
            Dim ratio1 As Single
            Dim ratio2 As Single

            ' Works like RealWorldInchesToPrinterUnits with the drawing size passed in, so it can
            ' be used before any extents exist. A zero width or height gives an infinite ratio for
            ' that side, and the other side decides.
            ratio1 = Me.Canvas.VisibleClipBounds.Width / 100 / drawingWidth
            ratio2 = Me.Canvas.VisibleClipBounds.Height / 100 / drawingHeight

            If ratio2 < ratio1 Then
                ratio = desiredRealWorldSize / ratio2
            Else
                ratio = desiredRealWorldSize / ratio1
            End If

            Return ratio
        End Function
#End Region

#Region "DrawText support properties and methods"

        ' Draws a layered drop shadow effect on the text passed
        Private Sub DrawLayeredShadowText(ByVal text As String, ByVal origin As PointF, ByVal depth As Single)
            Dim backBrush As Brush
            Dim foreBrush As Brush
            Dim x1 As Single
            Dim y2 As Single
            Dim j As Integer

            foreBrush = Brushes.Black
            backBrush = Brushes.Aquamarine
            x1 = origin.X
            y2 = origin.Y

            ' j is an Integer, so a fractional depth is rounded. depth + 1 black copies step
            ' diagonally toward the original position, then the coloured text is drawn on top.
            For j = depth To 0 Step -1
                metafileGraphics.DrawString(text, Me.TextSettings.Font, foreBrush, x1 - j, y2 + j)
            Next

            metafileGraphics.DrawString(text, Me.TextSettings.Font, backBrush, x1, y2)
        End Sub

        ' Draws text with either a hatched or a linear gradient effect
        Private Sub DrawPatternedText(ByVal text As String, ByVal origin As PointF, ByVal hatched As Boolean)
            Dim textSize As SizeF
            Dim customBrush As Brush

            textSize = metafileGraphics.MeasureString(text, Me.TextSettings.Font)
            If hatched = True Then
                customBrush = New HatchBrush(HatchStyle.DiagonalBrick, System.Drawing.Color.Blue, System.Drawing.Color.Yellow)
            Else
                customBrush = New LinearGradientBrush(New RectangleF(New PointF(0, 0), textSize), System.Drawing.Color.Blue, System.Drawing.Color.Yellow, LinearGradientMode.ForwardDiagonal)
            End If
            metafileGraphics.DrawString(text, Me.TextSettings.Font, customBrush, origin)
        End Sub

        ' Draws a text drop shadow effect on the text passed
        Private Sub DrawDropShadowText(ByVal text As String, ByVal origin As PointF, ByVal depth As Single)
            Dim backBrush As Brush
            Dim foreBrush As Brush
            Dim x1 As Single
            Dim y2 As Single

            foreBrush = Brushes.Black
            backBrush = Brushes.White
            x1 = origin.X
            y2 = origin.Y

            metafileGraphics.DrawString(text, Me.TextSettings.Font, foreBrush, x1 + depth, y2 + depth)
            metafileGraphics.DrawString(text, Me.TextSettings.Font, backBrush, x1, y2)
        End Sub

        ' Draws an embossed effect on the text passed
        Private Sub DrawEmbossedText(ByVal text As String, ByVal origin As PointF)
            Dim backBrush As Brush
            Dim foreBrush As Brush
            Dim x1 As Single
            Dim y2 As Single
            Dim ascent As Single
            Dim gs As Drawing2D.GraphicsState

            backBrush = Brushes.Gray
            foreBrush = Brushes.Black
            x1 = origin.X
            y2 = origin.Y
            ' The translation stays on the metafile transform after this method returns.
            metafileGraphics.TranslateTransform(x1, y2)

            ' Measure the ascent of the font so that the text is positioned
            ' from its baseline
            ascent = Me.TextSettings.Font.FontFamily.GetCellAscent(Me.TextSettings.Font.Style)
            Dim LS = Me.TextSettings.Font.FontFamily.GetLineSpacing(Me.TextSettings.Font.Style)
            ' Converts the ascent from font design units to page units using the font's line
            ' height: height x cell ascent / line spacing.
            ascent = (Me.TextSettings.Font.GetHeight(metafileGraphics) * ascent / LS)

            gs = metafileGraphics.Save
            metafileGraphics.ScaleTransform(1, -1)
            metafileGraphics.DrawString(text, Me.TextSettings.Font, backBrush, 0, -ascent)
            metafileGraphics.Restore(gs)
            metafileGraphics.DrawString(text, Me.TextSettings.Font, foreBrush, 0, -ascent)

        End Sub

        ' Draws a raised effect on the text passed
        Private Sub DrawRaisedText(ByVal text As String, ByVal origin As PointF, ByVal depth As Single)
            Dim backBrush As Brush
            Dim foreBrush As Brush
            Dim x1 As Single
            Dim y2 As Single

            backBrush = Brushes.Gray
            foreBrush = Brushes.Black
            x1 = origin.X
            y2 = origin.Y

            ' Draw the shadow offset by the depth and the text on top of it
            metafileGraphics.DrawString(text, Me.TextSettings.Font, backBrush, x1 + depth, y2 + depth)
            metafileGraphics.DrawString(text, Me.TextSettings.Font, foreBrush, x1, y2)
        End Sub

        ' Draws the text passed sheared by the given factor
        Private Sub DrawShearedText(ByVal text As String, ByVal origin As PointF, ByVal shearFactor As Single)
            Dim textBrush As Brush
            Dim x1 As Single
            Dim y2 As Single
            Dim tr As Drawing2D.Matrix

            textBrush = Brushes.Black
            x1 = origin.X
            y2 = origin.Y
            ' The translation and shear stay on the metafile transform after this method returns.
            metafileGraphics.TranslateTransform(x1, y2)

            tr = metafileGraphics.Transform
            tr.Shear(shearFactor, 0)
            metafileGraphics.Transform = tr

            metafileGraphics.DrawString(text, Me.TextSettings.Font, textBrush, 0, 0)

        End Sub
#End Region

#Region "Draw Line properties and methods"

        Public Property LineColor() As Color Implements IFtInDraw.LineColor
            Get
                Return drawingPen.Color
            End Get
            Set(ByVal value As Color)
                ' The outgoing colour is kept for LineColorPrevious, so a caller can go back to it
                ' after a temporary change.
                previousLineColor = currentLineColor
                drawingPen.Color() = value
                currentLineColor = value
            End Set
        End Property

        Public ReadOnly Property LineColorPrevious() As Color Implements IFtInDraw.LineColorPrevious
            Get
                Return previousLineColor
            End Get
        End Property

        Public Property LineDashPattern() As Single() Implements IFtInDraw.LineDashPattern
            Get
                Return drawingPen.DashPattern
            End Get
            Set(ByVal value As Single())
                drawingPen.DashPattern = value
            End Set
        End Property

        Public Function CalculateDashPattern(ByVal length As Single) As Single() Implements IFtInDraw.CalculateDashPattern
            Dim dp As Single()

            ' Dash and gap are equal and scaled from the length: inches divide by 16, millimetres
            ' by 50. Example: 8 in gives {0.5, 0.5} and 100 mm gives {2, 2}. A length of 0, or
            ' exactly 16 in or 50 mm, gives the fixed patterns shown. Any other unit returns
            ' Nothing. GDI+ reads the values as multiples of the pen width.
            If Me.Units = GraphicsUnit.Inch Then
                dp = If(length = 16 OrElse length = 0, {1, 1}, {length / 16, length / 16})
            ElseIf Me.Units = GraphicsUnit.Millimeter Then
                dp = If(length = 50 OrElse length = 0, {25, 25}, {length / 50, length / 50})
            End If
            Return dp
        End Function

        Public Property LineDashStyle() As Drawing2D.DashStyle Implements IFtInDraw.LineDashStyle
            Get
                Return drawingPen.DashStyle
            End Get
            Set(ByVal value As Drawing2D.DashStyle)
                drawingPen.DashStyle = value
            End Set
        End Property

        Public Property LineWidth() As Single Implements IFtInDraw.LineWidth
            Get
                Return drawingPen.Width
            End Get
            Set(ByVal value As Single)
                drawingPen.Width = value
                ' Centre alignment is set with every width change, so the stroke straddles the
                ' path.
                drawingPen.Alignment = PenAlignment.Center
            End Set
        End Property

        Public Sub DrawPoint(ByVal thisPoint As PointF, ByVal pointSize As Single) Implements IFtInDraw.DrawPoint
            DrawPoint(thisPoint.X, thisPoint.Y, pointSize)
        End Sub

        ''' <summary>
        ''' Draws a cross pointSize wide and high, centred on the point, so the mark scales with the
        ''' drawing. Does nothing without an open recording. Any failure is rethrown as a plain
        ''' Exception without the original.
        ''' </summary>
        Public Sub DrawPoint(ByVal x As Single, ByVal y As Single, ByVal pointSize As Single) Implements IFtInDraw.DrawPoint
            Dim halfSize As Single

            'Calculation to draw a point on the screen
            Try
                If metafileGraphics IsNot Nothing Then
                    ' Half the size, so a pointSize of 1 gives arms of 0.5 on each side.
                    halfSize = pointSize / 2
                    If (Me.EntryMode = EntryModes.FtInAbsolute) Then ' Absolute
                        ' Draw a cross
                        DrawLine(x - halfSize, y, x + halfSize, y)
                        DrawLine(x, y - halfSize, x, y + halfSize)
                    ElseIf (Me.EntryMode = EntryModes.FtInRelative) Then ' Relative
                        ' Draw a cross
                        DrawLine(lastXValue + x - halfSize, lastYValue + y, lastXValue + x + halfSize, lastYValue + y)
                        DrawLine(lastXValue + x, lastYValue + y - halfSize, lastXValue + x, lastYValue + y + halfSize)
                    End If
                End If
            Catch ex As Exception
                Throw New System.Exception("The point could not be drawn")
            End Try
        End Sub

        Public Sub DrawLine(ByVal endPoint As PointF) Implements IFtInDraw.DrawLine
            DrawLine(endPoint.X, endPoint.Y)
        End Sub

        ''' <summary>
        ''' Draws from the last point and moves the last point to the end. In relative mode (x, y)
        ''' is an offset. Does nothing without an open recording.
        ''' </summary>
        Public Sub DrawLine(ByVal x As Single, ByVal y As Single) Implements IFtInDraw.DrawLine
            If Not metafileGraphics Is Nothing Then
                If (entryModeValue = EntryModes.FtInAbsolute) Then ' Absolute
                    metafileGraphics.DrawLine(drawingPen, lastXValue, lastYValue, x, y)
                    UpdateExtents(lastXValue, lastYValue, x, y)
                    lastXValue = x
                    lastYValue = y
                ElseIf (Me.EntryMode = EntryModes.FtInRelative) Then   ' Relative
                    metafileGraphics.DrawLine(drawingPen, lastXValue, lastYValue, lastXValue + x, lastYValue + y)
                    UpdateExtents(lastXValue, lastYValue, lastXValue + x, lastYValue + y)
                    lastXValue += x
                    lastYValue += y
                End If
            End If
        End Sub

        Public Sub DrawLine(ByVal startPoint As PointF, ByVal endPoint As PointF) Implements IFtInDraw.DrawLine
            DrawLine(startPoint.X, startPoint.Y, endPoint.X, endPoint.Y)
        End Sub

        ''' <summary>
        ''' In relative mode (x1, y1) is an offset from the last point, and (x2, y2) an offset from
        ''' that start.
        ''' </summary>
        Public Sub DrawLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) Implements IFtInDraw.DrawLine
            Try
                If Not metafileGraphics Is Nothing Then
                    If (entryModeValue = EntryModes.FtInAbsolute) Then ' Absolute
                        metafileGraphics.DrawLine(drawingPen, x1, y1, x2, y2)
                        UpdateExtents(x1, y1, x2, y2)
                        lastXValue = x2
                        lastYValue = y2
                    ElseIf (Me.EntryMode = EntryModes.FtInRelative) Then   ' Relative
                        metafileGraphics.DrawLine(drawingPen, LastX + x1, LastY + y1, LastX + x1 + x2, LastY + y1 + y2)
                        UpdateExtents(lastXValue + x1, lastYValue + y1, lastXValue + x1 + x2, lastYValue + y1 + y2)
                        lastXValue += x1 + x2
                        lastYValue += y1 + y2
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ' Draws a line specified in polar coordinates using the
        ' current LastX and LastY values
        Public Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single) Implements IFtInDraw.DrawPolarLine
            ' The line always starts at the last point, whatever EntryMode is, and the last point
            ' moves to its end.
            Dim x1 As Single
            Dim y2 As Single

            Try
                If Not metafileGraphics Is Nothing Then

                    LinearMath.DegreesDistance(angleInDegrees, distance, x1, y2)

                    metafileGraphics.DrawLine(drawingPen, lastXValue, lastYValue, lastXValue + x1, lastYValue + y2)

                    UpdateExtents(lastXValue, lastYValue, lastXValue + x1, lastYValue + y2)

                    ' Record last point drawn
                    lastXValue += x1
                    lastYValue += y2
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ' Draws a line specified in polar coordinates using the
        ' start point specified by startX and startY 
        ' If EntryMode is FtInRelative then the start co-ordinates
        ' are considered to be offsets from the current drawing
        ' position. If EntryMode is FtInAbsolute then the start co-ordinates are absolute
        ' drawing co-ordinates on the canvas.
        Public Sub DrawPolarLine(ByVal angleInDegrees As Single, ByVal distance As Single, ByVal startX As Single, ByVal startY As Single) Implements IFtInDraw.DrawPolarLine
            ' In relative mode the start is an offset from the last point. In either mode the last
            ' point then moves to the end of the line.
            Dim x1 As Single
            Dim y2 As Single

            Try
                If Not metafileGraphics Is Nothing Then

                    If (entryModeValue = EntryModes.FtInRelative) Then ' Calculate start point offsets from origin
                        startX += lastXValue
                        startY += lastYValue
                    End If

                    LinearMath.DegreesDistance(angleInDegrees, distance, x1, y2)

                    metafileGraphics.DrawLine(drawingPen, startX, startY, startX + x1, startY + y2)

                    ' Record last point drawn
                    lastXValue = startX + x1
                    lastYValue = startY + y2

                    UpdateExtents(startX, startY, lastXValue, lastYValue)
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ' Draws an arc on the drawing canvas from the starting
        ' angle sweeping through the ending angle using the centerX, centerY, and radius.
        ' If EntryMode is FtInRelative the center is offset from the LastX/LastY values.
        Public Function DrawArc(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal notUsed As Long, ByVal startAngle As Single, ByVal endAngle As Single, ByVal aspect As Long) As Long Implements IFtInDraw.DrawArc
            ' Returns 0 in every case, and notUsed is ignored. Graphics.DrawArc takes a sweep
            ' angle, so endAngle is measured from startAngle. GDI+ angles run clockwise on the
            ' device, which the y flip from NewDrawing turns into counterclockwise in drawing
            ' co-ordinates. The last point becomes the centre, not the end of the arc.
            Dim rightR As Single
            Dim leftR As Single
            Dim topR As Single
            Dim bottomR As Single

            Try
                If entryModeValue = EntryModes.FtInRelative Then ' Calculate start point offsets from origin
                    centerX += lastXValue
                    centerY += lastYValue
                End If

                ' An aspect above 1 narrows the box horizontally by that factor; otherwise the
                ' height is scaled by it. Example: radius 10 and aspect 2 give a box 10 wide and
                ' 20 high. aspect is a Long, so only whole ratios are possible, and 0 gives a flat
                ' box.
                If aspect > 1 Then
                    topR = centerY - radius
                    bottomR = centerY + radius
                    leftR = centerX - radius / aspect
                    rightR = centerX + radius / aspect
                Else
                    topR = centerY - (radius * aspect)
                    bottomR = centerY + (radius * aspect)
                    leftR = centerX - radius
                    rightR = centerX + radius
                End If
                metafileGraphics.DrawArc(Me.drawingPen, New System.Drawing.RectangleF(leftR, topR, rightR - leftR, bottomR - topR), startAngle, endAngle)
                ' Record last point drawn
                lastXValue = centerX
                lastYValue = centerY
                UpdateExtents(leftR, topR, rightR, bottomR)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub DrawCircle(ByVal center As PointF, ByVal radius As Single) Implements IFtInDraw.DrawCircle
            DrawCircle(center.X, center.Y, radius)
        End Sub

        ''' <summary>
        ''' The last point becomes the centre. There is no open-recording check, so calling this
        ''' before NewDrawing throws.
        ''' </summary>
        Public Sub DrawCircle(ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single) Implements IFtInDraw.DrawCircle
            Try
                If entryModeValue = EntryModes.FtInRelative Then ' Calculate start point offsets from origin
                    centerX += lastXValue
                    centerY += lastYValue
                End If

                metafileGraphics.DrawEllipse(Me.drawingPen, centerX - radius, centerY - radius, radius * 2, radius * 2)

                ' Record last point drawn
                lastXValue = centerX
                lastYValue = centerY
                UpdateExtents(centerX - radius, centerY - radius, centerX + radius, centerY + radius)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub DrawEllipse(ByVal center As PointF, ByVal width As Single, ByVal height As Single) Implements IFtInDraw.DrawEllipse
            DrawEllipse(center.X, center.Y, width, height)
        End Sub

        ''' <summary>
        ''' width and height are semi-axes, so the box drawn is twice each. Example: width 3 and
        ''' height 2 give a 6 x 4 ellipse. The last point becomes the centre.
        ''' </summary>
        Public Sub DrawEllipse(ByVal centerX As Single, ByVal centerY As Single, ByVal width As Single, ByVal height As Single) Implements IFtInDraw.DrawEllipse
            If entryModeValue = EntryModes.FtInRelative Then ' Calculate start point offsets from origin
                centerX += lastXValue
                centerY += lastYValue
            End If

            metafileGraphics.DrawEllipse(Me.drawingPen, centerX - width, centerY - height, width * 2, height * 2)

            ' Record last point drawn
            lastXValue = centerX
            lastYValue = centerY
            UpdateExtents(centerX - width, centerY - height, centerX + width, centerY + height)
        End Sub

        Public Sub MoveToPoint(ByVal x As Single, ByVal y As Single) Implements IFtInDraw.MoveToPoint
            MoveToPoint(New PointF(x, y))
        End Sub

        ''' <summary>
        ''' The moved-to point is added to the extents although nothing is drawn, so moves alone can
        ''' enlarge DrawingBounds and shrink ScaleFactor.
        ''' </summary>
        Public Sub MoveToPoint(ByVal value As PointF) Implements IFtInDraw.MoveToPoint
            If Not metafileGraphics Is Nothing Then
                If (Me.EntryMode = EntryModes.FtInAbsolute) Then ' Absolute
                    Me.lastXValue = value.X
                    Me.lastYValue = value.Y
                ElseIf (Me.EntryMode = EntryModes.FtInRelative) Then ' Relative
                    lastXValue += value.X
                    lastYValue += value.Y
                End If
                UpdateExtents(LastPoint)
            End If
        End Sub


        ' Move the current graphics position in the canvas
        ' to a new location using polar coordinates
        Public Sub MoveToPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single) Implements IFtInDraw.MoveToPointPolar
            ' Always relative to the last point, whatever EntryMode is. The new point counts in
            ' the extents.
            Dim x1 As Single
            Dim y2 As Single

            Try
                If Not metafileGraphics Is Nothing Then

                    LinearMath.DegreesDistance(angleInDegrees, distance, x1, y2)

                    ' Record last point drawn
                    lastXValue += x1
                    lastYValue += y2
                    UpdateExtents(LastPoint)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function GetPointPolar(ByVal angleInDegrees As Single, ByVal distance As Single) As PointF Implements IFtInDraw.GetPointPolar
            ' Read only: the last point is not changed. Returns (0, 0) when no recording is open.
            Dim x1, y2 As Single
            Dim polarPoint As PointF

            Try
                If Not metafileGraphics Is Nothing Then

                    LinearMath.DegreesDistance(angleInDegrees, distance, x1, y2)

                    polarPoint = New PointF(lastXValue + x1, lastYValue + y2)
                End If
                Return polarPoint
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ' This method will return the point for a line whose origin is as specified
        ' and whose angle and distance are specified by the angle and distance input.
        ' The current lastX/lastY values are not considered.
        Public Shared Function GetPolarPoint(ByVal origin As PointF, ByVal angleIndegrees As Single, ByVal distance As Single) As PointF
            ' Shared and independent of any drawing state. Exact multiples of 90 are handled
            ' without trigonometry, so the result has no rounding error. A negative angle is made
            ' positive by adding 360 once, so -90 becomes 270 but -450 stays negative. On any
            ' exception the origin is returned.
            Dim x As Single
            Dim y As Single
            Dim r As PointF

            r = New PointF

            Try

                If angleIndegrees < 0 Then angleIndegrees = 360 + angleIndegrees    ' change to positive side of circle
                If angleIndegrees = 0 Then
                    x = origin.X + distance
                    y = origin.Y
                ElseIf angleIndegrees = 90 Then
                    x = origin.X
                    y = origin.Y + distance
                ElseIf angleIndegrees = 180 Then
                    x = origin.X - distance
                    y = origin.Y
                ElseIf angleIndegrees = 270 Then
                    x = origin.X
                    y = origin.Y - distance
                Else
                    angleIndegrees = CSng(angleIndegrees * LinearMath.DegToRad)

                    If angleIndegrees >= 0 AndAlso angleIndegrees <= 90 Then
                        x = origin.X + CSng(distance * Math.Cos(angleIndegrees))
                        y = origin.Y + CSng(distance * Math.Sin(angleIndegrees))
                    ElseIf angleIndegrees > 90 AndAlso angleIndegrees < 180 Then
                        x = origin.X - CSng(distance * Math.Cos(angleIndegrees))
                        y = origin.Y + CSng(distance * Math.Sin(angleIndegrees))
                    ElseIf angleIndegrees > 180 AndAlso angleIndegrees < 270 Then
                        x = origin.X - CSng(distance * Math.Cos(angleIndegrees))
                        y = origin.Y - CSng(distance * Math.Sin(angleIndegrees))
                    Else
                        angleIndegrees = 360 - angleIndegrees
                        x = origin.X + CSng(distance * Math.Cos(angleIndegrees))
                        y = origin.Y - CSng(distance * Math.Sin(angleIndegrees))
                    End If
                End If

                r.X = x
                r.Y = y

            Catch ex As Exception
                r.X = origin.X
                r.Y = origin.Y
            End Try
            Return r
        End Function

        Public Function DrawRectangle(ByVal origin As PointF, ByVal width As Single, ByVal height As Single) As Long Implements IFtInDraw.DrawRectangle
            DrawRectangle(origin.X, origin.Y, width, height)
        End Function

        ''' <summary>
        ''' Returns 0 in every case. A negative width or height is allowed and is normalised before
        ''' drawing.
        ''' </summary>
        Public Function DrawRectangle(ByVal x1 As Single, ByVal y1 As Single, ByVal width As Single, ByVal height As Single) As Long Implements IFtInDraw.DrawRectangle
            Try
                If metafileGraphics IsNot Nothing Then

                    If entryModeValue = EntryModes.FtInRelative Then ' Calculate start point offsets from origin
                        x1 += lastXValue
                        y1 += lastYValue
                    End If

                    ' Modify X/Y coordinates if negative width or heights were used (offset x1, y1 to actual corners of rectangle while making width/heights positive values
                    If width < 0 Then x1 += width   ' Width is a negative number, must add it to the X co-ordinate so that x1 will point to its true left X coordinate
                    If height < 0 Then y1 += height ' Height is a negative number, must add it to the Y co-ordinate so that y will point to its true bottom Y coordinate

                    ' Example: x1 10 with width -4 becomes x1 6, so the rectangle covers 6 to 10.
                    metafileGraphics.DrawRectangle(Me.drawingPen, x1, y1, Math.Abs(width), Math.Abs(height))

                    ' Record last point drawn From, To and Area
                    lastXValue = If(width < 0, x1, x1 + width)
                    lastYValue = If(height < 0, y1, y1 + height)
                    UpdateExtents(x1, y1, x1 + Math.Abs(width), y1 + Math.Abs(height))
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ' This method will draw a rounded corner rectangle from the coordinate (x,y)
        ' extending to the width and height lengths specified. The radius specified is the radius
        ' used to draw the corners on all four corners of the rectangle.
        Public Sub DrawRoundedRectangle(ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal radius As Single)
            ' Ignores EntryMode and changes neither the last point nor the extents, so it has no
            ' effect on ScaleFactor. Each corner arc sits in a square of 2 x radius. The path is
            ' disposed after drawing.
            Dim r As GraphicsPath

            If metafileGraphics Is Nothing Then Exit Sub

            r = New GraphicsPath
            r.AddLine(x + radius, y, x + width - (radius * 2), y)
            r.AddArc(x + width - (radius * 2), y, radius * 2, radius * 2, 270, 90)
            r.AddLine(x + width, y + radius, x + width, y + height - (radius * 2))
            r.AddArc(x + width - (radius * 2), y + height - (radius * 2), radius * 2, radius * 2, 0, 90)
            r.AddLine(x + width - radius * 2, y + height, x + radius, y + height)
            r.AddArc(x, y + height - (radius * 2), radius * 2, radius * 2, 90, 90)
            r.AddLine(x, y + height - (radius * 2), x, y + radius)
            r.AddArc(x, y, radius * 2, radius * 2, 180, 90)
            With r
                .CloseFigure()
                metafileGraphics.DrawPath(Me.drawingPen, r) ' Add the path to the surface
                .Dispose()
            End With
        End Sub

        ' Draws a line in isometric angles on the drawing canvas from the current 
        ' isometric coordinates to the end point provided.
        Public Sub DrawLineIsometric(ByVal endPoint As PointFIso) Implements IFtInDraw.DrawLineIsometric
            DrawLineIsometric(endPoint.X, endPoint.Y, endPoint.Z)
        End Sub

        Public Sub DrawLineIsometric(ByVal startPoint As PointFIso, ByVal endPoint As PointFIso) Implements IFtInDraw.DrawLineIsometric
            DrawLineIsometric(startPoint.X, startPoint.Y, startPoint.Z, endPoint.X, endPoint.Y, endPoint.Z)
        End Sub

        ' Draws a line in isometric angles on the drawing canvas from the current 
        ' isometric coordinates using the values provided as parameters as the drawing end point.
        Public Sub DrawLineIsometric(ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single) Implements IFtInDraw.DrawLineIsometric
            ' Isometric axes: X runs at 30 degrees, Y at 150 degrees and Z straight up, and a
            ' point is the sum of its three axis offsets. LastX3D, LastY3D and LastZ3D keep the
            ' isometric position alongside LastX and LastY.
            Dim x1 As Single
            Dim y1 As Single
            Dim a As Single
            Dim b As Single
            Dim c As Single
            Dim d As Single
            Dim e As Single
            Dim f As Single

            Try
                If Not metafileGraphics Is Nothing Then

                    Dim x1a As Single
                    Dim y1a As Single
                    Dim lZ As Single = Me.lastZ3DValue
                    Dim lY As Single = Me.lastY3DValue
                    Dim lX As Single = Me.lastX3DValue

                    If (entryModeValue = EntryModes.FtInAbsolute) Then
                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, lX, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, lY, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, lZ, e, f)

                        ' resolve endpoint
                        x1 = a + c + e
                        y1 = b + d + f

                        x1a = x1
                        y1a = y1

                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, x2, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, y2, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, z2, e, f)

                        ' resolve endpoint
                        x1 = a + c + e
                        y1 = b + d + f

                        metafileGraphics.DrawLine(Me.drawingPen, x1a, y1a, x1, y1)

                        lastXValue = x1
                        lastYValue = y1

                        lastX3DValue = x2
                        lastY3DValue = y2
                        lastZ3DValue = z2
                    Else
                        x1a = Me.LastX
                        y1a = Me.LastY

                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, x2, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, y2, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, z2, e, f)

                        ' resolve endpoint
                        x1 = a + c + e
                        y1 = b + d + f
                        metafileGraphics.DrawLine(Me.drawingPen, lastXValue, lastYValue, x1 + lastXValue, y1 + lastYValue)

                        ' In relative mode the isometric last point accumulates the offsets.
                        lastX3DValue = lX + x2
                        lastY3DValue = lY + y2
                        lastZ3DValue = lZ + z2
                        lastXValue = x1 + lastXValue
                        lastYValue = y1 + lastYValue
                    End If

                    UpdateExtents(x1a, y1a, lastXValue, lastYValue)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' In relative mode the line starts at the last point, and x1, y1 and z1 are not used for
        ''' the drawn position.
        ''' </summary>
        Public Sub DrawLineIsometric(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single) Implements IFtInDraw.DrawLineIsometric
            Dim x1a As Single
            Dim y1a As Single
            Dim a As Single
            Dim b As Single
            Dim c As Single
            Dim d As Single
            Dim e As Single
            Dim f As Single
            Dim m As Single
            Dim n As Single

            Try
                If Not metafileGraphics Is Nothing Then

                    If (entryModeValue = EntryModes.FtInAbsolute) Then
                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, x1, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, y1, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, z1, e, f)

                        ' resolve start point
                        x1a = a + c + e
                        y1a = b + d + f

                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, x2, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, y2, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, z2, e, f)

                        ' resolve endpoint
                        m = a + c + e
                        n = b + d + f

                        metafileGraphics.DrawLine(Me.drawingPen, New PointF(x1a, y1a), New PointF(m, n))

                        lastXValue = m
                        lastYValue = n

                        lastX3DValue = x2
                        lastY3DValue = y2
                        lastZ3DValue = z2
                    Else
                        x1a = lastXValue
                        y1a = lastYValue
                        ' 30 degree angle setup
                        LinearMath.DegreesDistance(30, x2, a, b)

                        ' 150 degree angle setup
                        LinearMath.DegreesDistance(150, y2, c, d)

                        'vertical angle setup
                        LinearMath.DegreesDistance(90, z2, e, f)

                        ' resolve endpoint
                        m = a + c + e
                        n = b + d + f

                        metafileGraphics.DrawLine(Me.drawingPen, New PointF(x1a, y1a), New PointF(x1a + m, y1a + n))

                        lastXValue = m + lastXValue
                        lastYValue = n + lastYValue

                        lastX3DValue = x1 + x2
                        lastY3DValue = y1 + y2
                        lastZ3DValue = z1 + z2
                    End If

                    UpdateExtents(x1a, y1a, lastXValue, lastYValue)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function DrawFill(ByVal x As Single, ByVal y As Single, ByVal borderColor As Color) As Integer Implements IFtInDraw.DrawFill
            Return 0
        End Function

        Public Function DrawPolygon() As Integer Implements IFtInDraw.DrawPolygon
            Return 0
        End Function

#End Region

#Region "Dimensioning Support"

        ' Dimension settings storage and exposure

        Public Property DimSettings As IDimensionSettings Implements IFtInDraw.DimSettings
            Get
                Return Me.dimSettingsValue
            End Get
            Set(ByVal value As IDimensionSettings)
                ' Only the concrete DimensionSettings is accepted, because PlayDrawing uses the
                ' Pen of the stored concrete object. Anything else throws InvalidCastException.
                If TypeOf value Is DimensionSettings Then
                    Me.dimSettingsValue = CType(value, DimensionSettings)
                Else
                    Throw New InvalidCastException
                End If
            End Set
        End Property

        ' Exposes the point where the dimension line meets the first extension line
        Public Property LastDimPoint1() As PointF Implements IFtInDraw.LastDimPoint1
            Get
                Return Me.lastDimPoint1Value
            End Get
            Set(ByVal value As PointF)
                Me.lastDimPoint1Value = value
            End Set
        End Property

        ' Exposes the point where the dimension line meets the second extension line
        Public Property LastDimPoint2() As PointF Implements IFtInDraw.LastDimPoint2
            Get
                Return Me.lastDimPoint2Value
            End Get
            Set(ByVal value As PointF)
                Me.lastDimPoint2Value = value
            End Set
        End Property

        Private Sub DrawDimLine(ByVal startPoint As PointF, ByVal endPoint As PointF)
            DrawDimLine(startPoint.X, startPoint.Y, endPoint.X, endPoint.Y)
        End Sub

        Private Sub DrawDimLine(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
            If Not metafileGraphics Is Nothing Then
                If entryModeValue = EntryModes.FtInAbsolute Then ' Absolute
                    Me.lastXValue = x2
                    Me.lastYValue = y2
                Else
                    ' Relative
                    Me.lastXValue = x1 + x2
                    Me.lastYValue = y1 + y2
                End If
                metafileGraphics.DrawLine(Me.DimSettings.Pen, x1, y1, x2, y2)

                UpdateExtents(x1, y1, Me.lastXValue, Me.lastYValue)

            End If
        End Sub

        Private Sub DrawDimLineTo(ByVal endPoint As PointF)
            DrawDimLineTo(endPoint.X, endPoint.Y)
        End Sub

        Private Sub DrawDimLineTo(ByVal x As Single, ByVal y As Single)
            If Not Me.metafileGraphics Is Nothing Then
                If (entryModeValue = EntryModes.FtInAbsolute) Then ' Absolute
                    metafileGraphics.DrawLine(Me.DimSettings.Pen, Me.lastXValue, Me.lastYValue, x, y)
                    UpdateExtents(Me.lastXValue, Me.lastYValue, x, y)
                    lastXValue = x
                    lastYValue = y
                Else
                    metafileGraphics.DrawLine(Me.DimSettings.Pen, Me.lastXValue, Me.lastYValue, Me.lastXValue + x, Me.lastYValue + y)
                    UpdateExtents(Me.lastXValue, Me.lastYValue, Me.lastXValue + x, Me.lastYValue + y)
                    lastXValue += x
                    lastYValue += y
                End If
            End If
        End Sub

        Private Sub DrawDimensionLines(ByVal startPoint As PointF, ByVal endPoint As PointF)
            ' Draws both extension lines, the dimension line and its arrow heads. Callers must
            ' first set dimAngle, extAngle, ext1Offset, ext2Offset, dimLength and dimText.
            ' EntryMode is switched freely inside and restored at the end. LastX and LastY are
            ' left at the last arrow stroke.
            Dim savedEntryMode As EntryModes

            savedEntryMode = Me.EntryMode

            ' Dimension utilizing measured data and settings object to draw the
            ' connected dimensioning lines and arrows
            Me.arrowsOutOffset = LinearMath.DegreesDistance(Me.dimAngle, Me.DimSettings.ArrowsOutDimLineLength)
            Me.arrowsOutOffset1 = LinearMath.DegreesDistance(Me.dimAngle, Me.DimSettings.ArrowsOutDimLineLength1)
            Me.arrowsOutOffset2 = LinearMath.DegreesDistance(Me.dimAngle, Me.DimSettings.ArrowsOutDimLineLength2)
            Me.extOffset = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.ExtensionOffset)
            Me.extAbove = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.ExtensionAbove)
            Me.textOffsetVector = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.TextOffset)

            ' Draw the first extension line
            Me.EntryMode = EntryModes.FtInAbsolute
            ' Extension lines start extOffset away from the measured point. They run the extension
            ' offset to the dimension line and extAbove beyond it.
            Me.MoveToPoint(startPoint.X + Me.extOffset.X, startPoint.Y + Me.extOffset.Y)
            Me.EntryMode = EntryModes.FtInRelative
            If Me.DimSettings.Extension1Visible Then
                Me.DrawDimLineTo(Me.ext1Offset.X + Me.extAbove.X, Me.ext1Offset.Y + Me.extAbove.Y)
            Else
                ' A hidden extension line still moves through MoveToPoint, so its end still counts
                ' in the extents.
                Me.MoveToPoint(Me.ext1Offset.X + Me.extAbove.X, Me.ext1Offset.Y + Me.extAbove.Y)
            End If

            ' Draw the second extension line
            Me.EntryMode = EntryModes.FtInAbsolute
            Me.MoveToPoint(endPoint.X + Me.extOffset.X, endPoint.Y + Me.extOffset.Y)
            Me.EntryMode = EntryModes.FtInRelative
            If Me.DimSettings.Extension2Visible Then
                Me.DrawDimLineTo(Me.ext2Offset.X + Me.extAbove.X, Me.ext2Offset.Y + Me.extAbove.Y)
            Else
                Me.MoveToPoint(Me.ext2Offset.X + Me.extAbove.X, Me.ext2Offset.Y + Me.extAbove.Y)
            End If

            ' Draw the dimension line. When the text fits between the extension lines (or the arrows
            ' are always in) the line runs between them, otherwise short lines run outward from each end
            Me.EntryMode = EntryModes.FtInAbsolute
            ' The text width is measured with "<" and ">" around it, as room for the arrow heads.
            ' Example: text measuring 1.2 with the brackets against a dimLength of 1.0 makes
            ' ArrowsIn fall back to arrows outside. ArrowsAlwaysIn ignores the width. The
            ' arrow-head test further down repeats this condition, so the two must change
            ' together.
            If (Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn AndAlso Me.dimLength > Me.CalculateTextWidth("<" & Me.dimText & ">", Me.DimSettings.Font)) Or Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsAlwaysIn Then
                ' Case 1: Arrows in
                Me.EntryMode = EntryModes.FtInAbsolute
                Me.DrawDimLine(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y, endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
            Else
                ' Case 2: Arrows out
                Me.EntryMode = EntryModes.FtInAbsolute
                Me.MoveToPoint(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y)
                Me.EntryMode = EntryModes.FtInRelative
                ' The outside stubs run away from the span: backwards along dimAngle at the first
                ' end, forwards at the second.
                Me.DrawDimLineTo(-Me.arrowsOutOffset1.X, -Me.arrowsOutOffset1.Y)

                Me.EntryMode = EntryModes.FtInAbsolute
                Me.MoveToPoint(endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
                Me.EntryMode = EntryModes.FtInRelative
                Me.DrawDimLineTo(Me.arrowsOutOffset2.X, Me.arrowsOutOffset2.Y)
            End If

            ' Record dimension end points
            Me.lastDimPoint1Value.X = startPoint.X + Me.extOffset.X + Me.ext1Offset.X
            ' These are the points where the dimension line meets each extension line. The callers
            ' read them through LastDimPoint1 and LastDimPoint2 to place the text, so they must be
            ' set before the callers' text step.
            Me.lastDimPoint1Value.Y = startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y
            Me.lastDimPoint2Value.X = endPoint.X + Me.extOffset.X + Me.ext2Offset.X
            Me.lastDimPoint2Value.Y = endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y

            ' Draw arrow heads on dimension line 
            Dim arrowRight = LinearMath.DegreesDistance(dimAngle + 25, Me.DimSettings.ArrowSize)
            ' Each arrow head is two strokes of ArrowSize, 25 degrees either side of the line. The
            ' +205 and -205 pair is the same head turned by 180 degrees. Example: at dimAngle 0,
            ' the start gets barbs at 25 and -25, and the end gets barbs at 205 and -205.
            Dim arrowLeft = LinearMath.DegreesDistance(dimAngle - 25, Me.DimSettings.ArrowSize)
            Dim arrowRightR = LinearMath.DegreesDistance(dimAngle + 205, Me.DimSettings.ArrowSize)
            Dim arrowLeftR = LinearMath.DegreesDistance(dimAngle - 205, Me.DimSettings.ArrowSize)

            If (Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn And Me.dimLength > Me.CalculateTextWidth("<" & Me.dimText & ">", Me.DimSettings.Font)) Or Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsAlwaysIn Then
                ' Arrows point outward from the inside of the dimension line
                If Me.DimSettings.Arrow1Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRight.X, arrowRight.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.DrawDimLineTo(New PointF(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y))
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeft.X, arrowLeft.Y)
                End If

                If Me.DimSettings.Arrow2Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRightR.X, arrowRightR.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeftR.X, arrowLeftR.Y)
                End If
            Else
                ' Arrows point inward from the outside of the dimension line
                If Me.DimSettings.Arrow1Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRightR.X, arrowRightR.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint.X + Me.extOffset.X + Me.ext1Offset.X, startPoint.Y + Me.extOffset.Y + Me.ext1Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeftR.X, arrowLeftR.Y)
                End If

                If Me.DimSettings.Arrow2Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRight.X, arrowRight.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(endPoint.X + Me.extOffset.X + Me.ext2Offset.X, endPoint.Y + Me.extOffset.Y + Me.ext2Offset.Y)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeft.X, arrowLeft.Y)
                End If
            End If
            Me.EntryMode = savedEntryMode
        End Sub

        ' Draws dimension text rotated on a plane using the dimension settings font and color. 
        Private Sub DrawDimensionText(ByVal text As String, ByVal insertionPoint As PointF, ByVal rotation As Single, ByVal alignment As StringAlignment)

            ' Draws with the dimension font, size and colour, then restores the caller's
            ' TextSettings. TextOffset is zeroed, so only the offsets the callers have already
            ' built into insertionPoint apply. Exceptions from drawing are swallowed, so the
            ' restore always runs and a failed text leaves the rest of the dimension in place.
            Dim savedEntryMode = Me.EntryMode

            Me.EntryMode = EntryModes.FtInAbsolute

            ' Make a copy of the current textSettings
            CType(Me.TextSettings, TextSettings).SavePrivate()

            Try
                ' Override the settings in place in the text settings object using the dimension defaults
                Me.TextSettings.Font = Me.DimSettings.Font
                Me.TextSettings.FontSize = Me.DimSettings.FontSize
                Me.TextSettings.Color = Me.DimSettings.TextColor
                Me.TextSettings.TextAlignment = alignment
                Me.TextSettings.TextOffset = 0

                ' Draw text and save extents of the text for dimension calculations 
                Me.DrawText(text, insertionPoint, rotation)

            Catch ex As Exception
            End Try

            ' Restore the text settings back to the user requested values for text drawing
            CType(Me.TextSettings, TextSettings).RestorePrivate()
            Me.EntryMode = savedEntryMode
        End Sub

        Public Sub DrawLeader(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeader
            DrawLeader(startPoint, New PointF(startPoint.X + deltaX, startPoint.Y + deltaY), shoulderLength, text)
        End Sub

        ''' <summary>
        ''' Draws a leader line with an arrow at startPoint, a horizontal tail of shoulderLength
        ''' from shoulderPoint, and the text at the end of the tail. A negative shoulderLength runs
        ''' the tail left and right-aligns the text. In relative mode the leader starts at the last
        ''' point and shoulderPoint is an offset from it; the passed startPoint is not used.
        ''' Afterwards EntryMode is left at FtInAbsolute and the last point at startPoint.
        ''' </summary>
        Public Sub DrawLeader(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeader
            If Not metafileGraphics Is Nothing Then

                ' Use the settings file to draw the attached lines
                If entryModeValue = EntryModes.FtInRelative Then ' Relative
                    startPoint = Me.LastPoint
                    shoulderPoint.X = shoulderPoint.X + lastXValue
                    shoulderPoint.Y = shoulderPoint.Y + lastYValue
                End If

                ' Select the entry mode to Absolute
                Me.EntryMode = EntryModes.FtInAbsolute

                ' Draw the line between the two points
                metafileGraphics.DrawLine(Me.DimSettings.Pen, startPoint, shoulderPoint)

                ' Atan only returns -90 to 90 degrees, so the arrow code below adds 180 for
                ' leaders running leftward. A vertical leader divides by zero, which gives an
                ' infinite slope and so plus or minus 90.
                Me.dimAngle = Math.Atan((shoulderPoint.Y - startPoint.Y) / (shoulderPoint.X - startPoint.X)) * LinearMath.RadToDeg

                ' Draw arrow heads on dimension line 
                Dim arrowRight = LinearMath.DegreesDistance(dimAngle + If(startPoint.X < shoulderPoint.X, 25, 205), Me.DimSettings.ArrowSize)
                ' Example: a leader rising to the upper left at 45 degrees gives an Atan angle of
                ' -45. Adding and subtracting 205 gives barbs at 160 and -250 (that is, 110),
                ' either side of the line's 135-degree direction. Going to the upper right, the
                ' barbs are at 70 and 20.
                Dim arrowLeft = LinearMath.DegreesDistance(dimAngle - If(startPoint.X < shoulderPoint.X, 25, 205), Me.DimSettings.ArrowSize)

                ' Draw arrows
                If Me.DimSettings.Arrow1Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRight.X, arrowRight.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeft.X, arrowLeft.Y)

                    ' Draw shoulder leader tail line
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(shoulderPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    ' This step sits inside the Arrow1Visible test, so hiding the first arrow also
                    ' leaves out the tail.
                    Me.DrawDimLineTo(shoulderLength, 0)
                End If

                ' Move pen to text insertion point and write text
                ' Calculate the offset needed to cause the text to be centered on the leader line
                Me.EntryMode = EntryModes.FtInAbsolute
                ' Lowers the insertion point by half the difference between ascent and descent, so
                ' the middle of the lettering sits on the tail.
                Me.textPoint = New PointF(Me.LastPoint.X, Me.LastPoint.Y - (Me.GetTextAscent(Me.DimSettings.Font) - Me.GetTextDescent(Me.DimSettings.Font)) / 2)
                Me.DrawDimensionText(text, Me.textPoint, 0, If(shoulderLength > 0, StringAlignment.Near, StringAlignment.Far))

                Me.LastPoint = startPoint ' save the starting point of the leader

            End If
        End Sub

        Public Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal deltaX As Single, ByVal deltaY As Single, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeaderVertical
            DrawLeaderVertical(startPoint, New PointF(startPoint.X + deltaX, startPoint.Y + deltaY), shoulderLength, text)
        End Sub

        ''' <summary>
        ''' Works like DrawLeader, but the tail runs vertically by shoulderLength and the text is
        ''' turned to run along it. The text is turned -90 degrees only for a leader going right
        ''' with a negative shoulderLength; otherwise it is turned 90.
        ''' </summary>
        Public Sub DrawLeaderVertical(ByVal startPoint As PointF, ByVal shoulderPoint As PointF, ByVal shoulderLength As Single, ByVal text As String) Implements IFtInDraw.DrawLeaderVertical
            If Not metafileGraphics Is Nothing Then

                ' Use the settings file to draw the attached lines
                If entryModeValue = EntryModes.FtInRelative Then ' Relative
                    startPoint = Me.LastPoint
                    shoulderPoint.X = shoulderPoint.X + lastXValue
                    shoulderPoint.Y = shoulderPoint.Y + lastYValue
                End If

                ' Select the entry mode to Absolute
                Me.EntryMode = EntryModes.FtInAbsolute

                ' Draw the line between the two points
                metafileGraphics.DrawLine(Me.DimSettings.Pen, startPoint, shoulderPoint)

                ' Vertical and horizontal leaders get fixed angles, so the Atan below never sees a
                ' zero run.
                If startPoint.X = shoulderPoint.X Then
                    If startPoint.Y < shoulderPoint.Y Then
                        Me.dimAngle = 270
                    ElseIf startPoint.Y > shoulderPoint.Y Then
                        Me.dimAngle = 90
                    End If
                ElseIf startPoint.Y = shoulderPoint.Y Then
                    If startPoint.X < shoulderPoint.X Then
                        Me.dimAngle = 0
                    ElseIf startPoint.X > shoulderPoint.X Then
                        Me.dimAngle = 0
                    End If
                Else
                    Me.dimAngle = Math.Atan((shoulderPoint.Y - startPoint.Y) / (shoulderPoint.X - startPoint.X)) * LinearMath.RadToDeg
                End If

                ' Draw arrow heads on dimension line 
                Dim arrowRight = LinearMath.DegreesDistance(dimAngle + If(startPoint.X < shoulderPoint.X, 25, 205), DimSettings.ArrowSize)
                Dim arrowLeft = LinearMath.DegreesDistance(dimAngle - If(startPoint.X < shoulderPoint.X, 25, 205), DimSettings.ArrowSize)

                ' Draw arrows
                If DimSettings.Arrow1Visible Then
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowRight.X, arrowRight.Y)

                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(startPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(arrowLeft.X, arrowLeft.Y)

                    ' Draw shoulder leader tail line
                    Me.EntryMode = EntryModes.FtInAbsolute
                    Me.MoveToPoint(shoulderPoint)
                    Me.EntryMode = EntryModes.FtInRelative
                    Me.DrawDimLineTo(0, shoulderLength)
                End If

                ' Move pen to text insertion point and write text
                Me.EntryMode = EntryModes.FtInAbsolute
                Dim textRotation As Single
                If shoulderPoint.X > startPoint.X Then
                    If shoulderLength > 0 Then
                        textRotation = 90
                    Else
                        textRotation = -90
                    End If
                Else
                    textRotation = 90

                End If
                ' The text is moved across the tail by half the ascent-descent difference, on the
                ' side given by the turn. It is moved along the tail by TextOffset away from the
                ' tail end.
                Me.textPoint = New PointF(Me.LastPoint.X + (Me.GetTextAscent(Me.TextSettings.Font) - Me.GetTextDescent(Me.TextSettings.Font)) / 2 * (If(textRotation = 90, 1, -1)), Me.LastPoint.Y - (Me.TextSettings.TextOffset * (If(shoulderLength < 0, 1, -1))))
                Me.DrawDimensionText(text, Me.textPoint, textRotation, If(shoulderLength > 0, StringAlignment.Near, StringAlignment.Far))

                Me.LastPoint = startPoint ' save the starting point of the leader

            End If
        End Sub

        ' Creates an aligned dimension between two points utilizing the start and endPoint provided to the routine's parameters.
        ' The dimension line is drawn parallel to the measured line at the offset given by dimLineOffset; the sign of the
        ' offset selects the side of the measured line on which the dimension is drawn.
        ' If the text fits inside the dimension line it is centered on it, otherwise it is placed outside
        ' according to the alternate text position settings.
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

            ' The start and end point are swapped when needed so that the start point is on the left

            If startPoint.X > endPoint.X Then LinearMath.SwapPoints(startPoint, endPoint)

            ' After the swap the start is the leftmost point, so the Atan below gives the
            ' start-to-end direction within -90 to 90 degrees.
            Me.dimLength = LinearMath.MeasureDistance(startPoint, endPoint)
            ' Caller text replaces the formatted length; Nothing and an empty string both mean use
            ' the length. Prefix and Suffix are added in either case.
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)
            ' A zero offset counts as the positive side.
            Me.dimSide = If(dimLineOffset >= 0, 1, -1)

            If startPoint.X = endPoint.X Then
                If startPoint.Y < endPoint.Y Then
                    Me.dimAngle = 90
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                ElseIf startPoint.Y > endPoint.Y Then
                    Me.dimAngle = 270
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                End If
            ElseIf startPoint.Y = endPoint.Y Then
                If startPoint.X < endPoint.X Then
                    Me.dimAngle = 0
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                ElseIf startPoint.X > endPoint.X Then
                    Me.dimAngle = 180
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                End If
            Else
                Me.dimAngle = Math.Atan((startPoint.Y - endPoint.Y) / (startPoint.X - endPoint.X)) * LinearMath.RadToDeg
                ' Extension lines stand perpendicular to the dimension line, on the side given by
                ' dimSide. Example: a line at 30 degrees with a negative offset gets extensions at
                ' -60.
                Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
            End If
            ' With ProximityFixed the extensions have the fixed length ExtensionBelow, whatever
            ' dimLineOffset is. Otherwise they reach the dimension line, less the gap left at the
            ' object. Example: offset 12 with ExtensionOffset 0.5 gives 11.5.
            If Me.DimSettings.ProximityFixed Then
                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.ExtensionBelow)
                Me.ext2Offset = Me.ext1Offset
            ElseIf Not Me.DimSettings.ProximityFixed Then
                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset)
                Me.ext2Offset = Me.ext1Offset
            End If

            Me.DrawDimensionLines(startPoint, endPoint)

            Dim ali As StringAlignment = StringAlignment.Near
            ' Center the text on the dimension line when it fits between the extension lines,
            ' otherwise place it outside using the alternate position settings
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                ' The midpoint of the dimension line, then moved along the extension direction by
                ' TextOffset on the dimension's side.
                textPoint.X = LinearMath.MidPoint(Me.LastDimPoint1, LastDimPoint2).X
                textPoint.Y = LinearMath.MidPoint(Me.LastDimPoint1, LastDimPoint2).Y
                ali = StringAlignment.Center
                ' Offset insertion point to satisfy the text offset request
                textPoint.X += Me.textOffsetVector.X * Me.dimSide
                textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
            Else
                If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                    ' Outside text sits past the arrows-out stub at the chosen end, aligned away
                    ' from the dimension line.
                    Me.textPoint.X = Me.LastDimPoint1.X - Me.arrowsOutOffset1.X
                    Me.textPoint.Y = Me.LastDimPoint1.Y - Me.arrowsOutOffset1.Y
                    ali = StringAlignment.Far
                Else
                    Me.textPoint.X = Me.LastDimPoint2.X + Me.arrowsOutOffset2.X
                    Me.textPoint.Y = Me.LastDimPoint2.Y + Me.arrowsOutOffset2.Y
                    ali = StringAlignment.Near
                End If
                If Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above Then
                    textPoint.X += Me.textOffsetVector.X * Me.dimSide
                    textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
                Else
                    ' Offset insertion point to satisfy the text offset request
                    Me.textOffsetVector = LinearMath.DegreesDistance(Me.extAngle, -(Me.DimSettings.FontSize / 2))
                    ' Any choice other than Above replaces textOffsetVector with minus half the
                    ' font size along the extension direction, pulling the text back onto the
                    ' line. The field keeps this value until the next DrawDimensionLines.
                    textPoint.X += Me.textOffsetVector.X * Me.dimSide
                    textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
                End If
            End If

            ' Mirroring flips x, so 180 degrees is added to keep the text running along the
            ' mirrored line.
            Me.textAngle = If(Me.IsMirroredX = True, Me.dimAngle + 180, Me.dimAngle)

            ' Draw the text
            Me.DrawDimensionText(Me.dimText, Me.textPoint, Me.textAngle, ali)

        End Sub

        ' Creates an aligned dimension between two points. The side of the measured line on which the
        ' dimension is drawn, and its distance from the line, are taken from pointOnDimLine.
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

            ' The start and end point are swapped when needed so that the start point is on the left.
            ' The sign of the determinant of the vectors formed by the points tells on which side
            ' of the measured line the dimension is drawn.

            If startPoint.X > endPoint.X Then LinearMath.SwapPoints(startPoint, endPoint)

            Me.dimLength = LinearMath.MeasureDistance(startPoint, endPoint)
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)

            ' The sign tells which side of the start-to-end line pointOnDimLine lies on. A point
            ' on the line itself gives 0 and is treated as the positive side.
            Me.dimSide = LinearMath.SignOfDeterminantOfVectors(startPoint, endPoint, pointOnDimLine)
            If Me.dimSide = 0 Then Me.dimSide = 1

            ' Calculate the angles of the dimension line and extension lines
            If startPoint.X = endPoint.X Then
                If startPoint.Y < endPoint.Y Then
                    Me.dimAngle = 90
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                ElseIf startPoint.Y > endPoint.Y Then
                    Me.dimAngle = 270
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                End If
            ElseIf startPoint.Y = endPoint.Y Then
                If startPoint.X < endPoint.X Then
                    Me.dimAngle = 0
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                ElseIf startPoint.X > endPoint.X Then
                    Me.dimAngle = 180
                    Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
                End If
            Else
                Me.dimAngle = Math.Atan((startPoint.Y - endPoint.Y) / (startPoint.X - endPoint.X)) * LinearMath.RadToDeg
                Me.extAngle = Me.dimAngle + (90 * Me.dimSide)
            End If

            If Me.DimSettings.ProximityFixed Then
                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.ExtensionBelow)
                Me.ext2Offset = Me.ext1Offset
            Else
                ' Calculate the perpendicular distance between the measured line and the point on the dimension line
                Dim pointDistance = CSng(Math.Sqrt((pointOnDimLine.X - startPoint.X + Me.extOffset.X) ^ 2 + (pointOnDimLine.Y - startPoint.Y + Me.extOffset.Y) ^ 2))
                ' The distance from the start to pointOnDimLine, times the sine of its angle to
                ' the measured line, is the perpendicular distance to the dimension line. Example
                ' with a zero extOffset: start (0, 0), end (10, 0) and point (5, 3) give sqrt(34)
                ' = 5.83 and Atan(0.6) = 0.540 rad, so 5.83 x 0.514 = 3.0. Atan cannot tell the
                ' side, so only the size is taken; extAngle already points to dimSide.
                Dim radIncident = CSng(Math.Atan((startPoint.Y - pointOnDimLine.Y) / (startPoint.X - pointOnDimLine.X))) - CSng(Me.dimAngle * LinearMath.DegToRad)
                Dim py = CSng(Math.Abs(pointDistance * Math.Sin(radIncident)))

                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, py)
                Me.ext2Offset = Me.ext1Offset
            End If

            Me.DrawDimensionLines(startPoint, endPoint)

            Dim ali As StringAlignment = StringAlignment.Near
            ' Center the text on the dimension line when it fits between the extension lines,
            ' otherwise place it outside using the alternate position settings
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                textPoint.X = LinearMath.MidPoint(Me.LastDimPoint1, LastDimPoint2).X
                textPoint.Y = LinearMath.MidPoint(Me.LastDimPoint1, LastDimPoint2).Y
                ali = StringAlignment.Center
                ' Offset insertion point to satisfy the text offset request
                textPoint.X += Me.textOffsetVector.X * Me.dimSide
                textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
            Else
                If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                    Me.textPoint.X = Me.LastDimPoint1.X - Me.arrowsOutOffset1.X
                    Me.textPoint.Y = Me.LastDimPoint1.Y - Me.arrowsOutOffset1.Y
                    ali = StringAlignment.Far
                Else
                    Me.textPoint.X = Me.LastDimPoint2.X + Me.arrowsOutOffset2.X
                    Me.textPoint.Y = Me.LastDimPoint2.Y + Me.arrowsOutOffset2.Y
                    ali = StringAlignment.Near
                End If
                If Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above Then
                    textPoint.X += Me.textOffsetVector.X * Me.dimSide
                    textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
                Else
                    ' Offset insertion point to satisfy the text offset request
                    Me.textOffsetVector = LinearMath.DegreesDistance(Me.extAngle, -(Me.DimSettings.FontSize / 2))
                    textPoint.X += Me.textOffsetVector.X * Me.dimSide
                    textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
                End If
            End If

            Me.textAngle = If(Me.IsMirroredX = True, Me.dimAngle + 180, Me.dimAngle)

            ' Draw the text
            Me.DrawDimensionText(Me.dimText, Me.textPoint, Me.textAngle, ali)

        End Sub

        ' Creates a horizontal dimension between two points. The dimension line is drawn at dimLineOffset
        ' from the points; the sign of the offset selects whether it is drawn above or below them.
        ' If the text fits inside the dimension line it is centered on it, otherwise it is placed outside
        ' according to the alternate text position settings.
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

            ' The dimension line runs in the order of the points. Extension lines go straight up
            ' for a positive offset and straight down for a negative one.
            Me.dimAngle = If(startPoint.X < endPoint.X, 0, 180)
            Me.extAngle = If(dimLineOffset < 0, -90, 90)

            ' Horizontal distance only; a difference in height does not count. Example: (2, 5) to
            ' (10, 1) measures 8.
            Me.dimLength = Math.Abs(endPoint.X - startPoint.X)
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)
            Me.ext1Length = Me.DimSettings.ExtensionBelow
            Me.ext2Length = Me.DimSettings.ExtensionBelow
            ' Fixed proximity: the lower point gets a longer extension, by the height difference,
            ' so both reach the same dimension line. Example: start y 10, end y 4 and
            ' ExtensionBelow 0.25 give 0.25 for the start and 6.25 for the end.
            If Me.DimSettings.ProximityFixed Then
                Select Case Me.dimAngle
                    Case 0
                        If startPoint.Y > endPoint.Y Then
                            Me.ext2Length = ext1Length + (startPoint.Y - endPoint.Y)
                        ElseIf startPoint.Y < endPoint.Y Then
                            Me.ext1Length = ext2Length + (endPoint.Y - startPoint.Y)
                        End If
                    Case 180
                        If startPoint.Y > endPoint.Y Then
                            Me.ext1Length = ext2Length + (startPoint.Y - endPoint.Y)
                        ElseIf startPoint.Y < endPoint.Y Then
                            Me.ext2Length = ext1Length + (endPoint.Y - startPoint.Y)
                        End If
                End Select
            ElseIf Not Me.DimSettings.ProximityFixed Then
                ' The extension of the lower point also covers the difference in height of the points
                Select Case Me.dimAngle
                    Case 0
                        If startPoint.Y >= endPoint.Y Then
                            ' Example: start y 10, end y 4, offset 2 and ExtensionOffset 0.125
                            ' give 1.875 for the start and 7.875 for the end. Both then reach y
                            ' 12.
                            Me.ext1Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(startPoint.Y - endPoint.Y) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        Else
                            Me.ext1Length = Math.Abs(endPoint.Y - startPoint.Y) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        End If
                    Case 180
                        If startPoint.Y >= endPoint.Y Then
                            Me.ext1Length = Math.Abs(startPoint.Y - endPoint.Y) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        Else
                            Me.ext1Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(endPoint.Y - startPoint.Y) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        End If
                End Select

            End If
            ' The lengths above suit an upward extension from left to right and a downward one
            ' from right to left; the other two cases swap them.
            If (startPoint.X < endPoint.X) = (dimLineOffset < 0) Then
                Dim h As Single = ext1Length
                Me.ext1Length = Me.ext2Length
                Me.ext2Length = h
            End If
            ' Calculate the extension offsets and draw the dimension lines and arrows
            Me.ext1Offset = LinearMath.DegreesDistance(extAngle, ext1Length)
            Me.ext2Offset = LinearMath.DegreesDistance(extAngle, ext2Length)
            Me.DrawDimensionLines(startPoint, endPoint)

            Dim ali As StringAlignment = StringAlignment.Near
            ' Center the text on the dimension line when it fits between the extension lines,
            ' otherwise place it outside using the alternate position settings
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn AndAlso Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                ' The text is centred over the midpoint of the measured points, at the dimension
                ' line's height plus TextOffset. Only ArrowsIn can place it inside.
                textPoint.X = LinearMath.MidPoint(startPoint, endPoint).X
                textPoint.Y = Me.LastDimPoint1.Y + Me.DimSettings.TextOffset
                ali = StringAlignment.Center
            Else
                If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                    ' Outside text goes left of the leftmost end or right of the rightmost, beyond
                    ' the arrows-out stub, whichever order the points came in.
                    textPoint.X = If(startPoint.X <= endPoint.X, Me.LastDimPoint1.X, Me.LastDimPoint2.X) - Math.Abs(Me.arrowsOutOffset1.X)
                    textPoint.Y = If(startPoint.X <= endPoint.X, Me.LastDimPoint1.Y, Me.LastDimPoint2.Y)
                    ali = StringAlignment.Far
                Else
                    Me.textPoint.X = If(startPoint.X <= endPoint.X, Me.LastDimPoint2.X, Me.LastDimPoint1.X) + Math.Abs(Me.arrowsOutOffset2.X)
                    Me.textPoint.Y = If(startPoint.X <= endPoint.X, Me.LastDimPoint1.Y, Me.LastDimPoint2.Y)
                    ali = StringAlignment.Near
                End If
                If Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above Then
                    ' Set the text to an offset above the dimension line
                    Me.textPoint.Y += Me.DimSettings.TextOffset
                ElseIf Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Inline Then
                    ' Offset insertion point to place the text to align vertically half way through the dimension line
                    textPoint.Y -= Me.DimSettings.FontSize / 2
                ElseIf Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Below Then
                    ' Offset insertion point to place the text below the dimension line
                    textPoint.Y -= (Me.DimSettings.FontSize + Me.DimSettings.TextOffset)
                End If
            End If

            ' Draw the text
            Me.DrawDimensionText(Me.dimText, Me.textPoint, 0, ali)

        End Sub

        ' Creates a horizontal dimension between two points. The side on which the dimension is drawn,
        ' and its distance from the points, are taken from pointOnDimLine.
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

            ' The sign of the determinant of the vectors formed by the points tells on which side
            ' of the measured points the dimension is drawn

            Me.dimSide = LinearMath.SignOfDeterminantOfVectors(startPoint, endPoint, pointOnDimLine)
            ' The determinant's sign depends on the order of the points. Negating it when the
            ' start is right of the end ties dimSide to the side of the points, not to their
            ' order. dimSide 1 then means upward extensions.
            If startPoint.X > endPoint.X Then Me.dimSide *= -1
            If Me.dimSide = 0 Then Me.dimSide = 1

            ' Calculate the angles of the dimension line and extension lines
            Me.dimAngle = If(startPoint.X > endPoint.X, 180, 0)
            Me.extAngle = If(Me.dimSide = 1, 90, -90)

            Me.dimLength = Math.Abs(endPoint.X - startPoint.X)
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)

            Me.ext1Length = Me.DimSettings.ExtensionBelow
            Me.ext2Length = Me.DimSettings.ExtensionBelow
            If Me.DimSettings.ProximityFixed Then
                Select Case Me.extAngle
                    Case 90
                        If startPoint.Y > endPoint.Y Then
                            Me.ext2Length = ext1Length + (startPoint.Y - endPoint.Y)
                        ElseIf startPoint.Y < endPoint.Y Then
                            Me.ext1Length = ext2Length + (endPoint.Y - startPoint.Y)
                        End If
                    Case -90, 270 ' Down
                        If startPoint.Y > endPoint.Y Then
                            Me.ext1Length = ext2Length + (startPoint.Y - endPoint.Y)
                        ElseIf startPoint.Y < endPoint.Y Then
                            Me.ext2Length = ext1Length + (endPoint.Y - startPoint.Y)
                        End If

                End Select
            Else
                ' The extensions reach from each point to the dimension line
                Select Case Me.extAngle
                    Case 90
                        ' Example: pointOnDimLine y 20, start y 10, end y 12 and ExtensionOffset
                        ' 0.5 give 9.5 and 7.5.
                        Me.ext1Length = (pointOnDimLine.Y - startPoint.Y) - Me.DimSettings.ExtensionOffset
                        Me.ext2Length = (pointOnDimLine.Y - endPoint.Y) - Me.DimSettings.ExtensionOffset
                    Case -90, 270
                        Me.ext1Length = (startPoint.Y - pointOnDimLine.Y) - Me.DimSettings.ExtensionOffset
                        Me.ext2Length = (endPoint.Y - pointOnDimLine.Y) - Me.DimSettings.ExtensionOffset
                End Select
            End If
            Me.ext1Offset = LinearMath.DegreesDistance(extAngle, ext1Length)
            Me.ext2Offset = LinearMath.DegreesDistance(extAngle, ext2Length)
            Me.DrawDimensionLines(startPoint, endPoint)

            Dim ali As StringAlignment = StringAlignment.Near
            ' Center the text on the dimension line when it fits between the extension lines,
            ' otherwise place it outside using the alternate position settings
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn AndAlso Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                textPoint.X = LinearMath.MidPoint(startPoint, endPoint).X
                textPoint.Y = Me.LastDimPoint1.Y
                ali = StringAlignment.Center
                ' Offset insertion point to satisfy the text offset request
                textPoint.X += Me.textOffsetVector.X * Me.dimSide
                textPoint.Y += Me.textOffsetVector.Y * Me.dimSide
            Else
                If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                    textPoint.X = (If(startPoint.X <= endPoint.X, Me.LastDimPoint1.X, Me.LastDimPoint2.X)) - Math.Abs(Me.arrowsOutOffset1.X)
                    textPoint.Y = (If(startPoint.X <= endPoint.X, Me.LastDimPoint1.Y, Me.LastDimPoint2.Y)) - Me.arrowsOutOffset1.Y
                    ali = StringAlignment.Far
                Else
                    textPoint.X = (If(startPoint.X <= endPoint.X, Me.LastDimPoint2.X, Me.LastDimPoint1.X)) + Math.Abs(Me.arrowsOutOffset2.X)
                    textPoint.Y = (If(startPoint.X <= endPoint.X, Me.LastDimPoint2.Y, Me.LastDimPoint1.Y)) + Me.arrowsOutOffset2.Y
                    ali = StringAlignment.Near
                End If
                If Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above Then
                    ' Set the text to an offset above the dimension line
                    Me.textPoint.Y += Me.DimSettings.TextOffset
                ElseIf Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Inline Then
                    ' Offset insertion point to place the text to align vertically half way through the dimension line
                    textPoint.Y -= (Me.DimSettings.FontSize / 2)
                ElseIf Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Below Then
                    ' Offset insertion point to place the text below the dimension line
                    textPoint.Y -= (Me.DimSettings.FontSize + Me.DimSettings.TextOffset)
                End If
            End If

            ' Draw the text
            Me.textAngle = 0
            ' textAngle is in radians. It is 0 here, so the text
            ' is horizontal.
            Me.DrawDimensionText(Me.dimText, Me.textPoint, CSng(Me.textAngle * LinearMath.RadToDeg), ali)

        End Sub

        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), endPoint, dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(startPoint, New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startX As Single, ByVal startY As Single, ByVal endX As Single, ByVal endY As Single, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical
            DrawDimensionVertical(New PointF(startX, startY), New PointF(endX, endY), dimLineOffset, text)
        End Sub

        Public Sub DrawDimensionVertical(ByVal startPoint As PointF, ByVal endPoint As PointF, ByVal dimLineOffset As Single, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionVertical

            ' Since this is a vertical dimension the extension lines run horizontally; their
            ' direction depends on the direction of the points and on the sign of the offset

            Me.dimAngle = If(startPoint.Y < endPoint.Y, 90, -90)
            ' extAngle is 180 (left) for points going up and 0 (right) for points going down, plus
            ' 180 for a negative offset. Going up with a negative offset gives 360, the same
            ' direction as 0.
            Me.extAngle = 180 * If(startPoint.Y < endPoint.Y, 1, 0)      ' Tests for the direction of the two points
            Me.extAngle += 180 * If(dimLineOffset < 0, 1, 0)      ' Tests for the direction by getting the sign of the dimension line offset

            ' Vertical distance only; a difference in x does not count.
            Me.dimLength = Math.Abs(endPoint.Y - startPoint.Y)
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)
            Me.ext1Length = Me.DimSettings.ExtensionBelow
            Me.ext2Length = Me.DimSettings.ExtensionBelow
            If Me.DimSettings.ProximityFixed Then
                ' The point farthest from the dimension line gets the longer extension
                Select Case Me.dimAngle
                    Case 90
                        If startPoint.X >= endPoint.X Then
                            ' Example, going up with ExtensionBelow 0.25: start x 6 and end x 2
                            ' give 4.25 for the start and 0.25 for the end. The farther point
                            ' reaches the same line on the left.
                            Me.ext1Length = Me.ext2Length + (startPoint.X - endPoint.X)
                        ElseIf startPoint.X < endPoint.X Then
                            Me.ext2Length = Me.ext1Length + (endPoint.X - startPoint.X)
                        End If
                    Case -90
                        If startPoint.X >= endPoint.X Then
                            ext2Length = ext1Length + (startPoint.X - endPoint.X)
                        ElseIf startPoint.X < endPoint.X Then
                            ext1Length = ext2Length + (endPoint.X - startPoint.X)
                        End If
                End Select
            Else
                ' The extension of the farther point also covers the difference in position of the points
                Select Case Me.dimAngle
                    Case 90
                        If startPoint.X >= endPoint.X Then
                            Me.ext1Length = (startPoint.X - endPoint.X) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        Else
                            Me.ext1Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = (endPoint.X - startPoint.X) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        End If
                    Case -90
                        If startPoint.X >= endPoint.X Then
                            Me.ext1Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(startPoint.X - endPoint.X) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        Else
                            Me.ext1Length = Math.Abs(endPoint.X - startPoint.X) + Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                            Me.ext2Length = Math.Abs(dimLineOffset) - Me.DimSettings.ExtensionOffset
                        End If
                End Select
            End If
            ' A negative offset puts the dimension on the other side, where the other point is the
            ' farther one, so the two lengths change ends.
            If dimLineOffset < 0 Then
                Dim w As Single = Me.ext1Length
                Me.ext1Length = Me.ext2Length
                Me.ext2Length = w
            End If
            ' Calculate the extension offsets and draw the dimension lines and arrows
            Me.ext1Offset = LinearMath.DegreesDistance(extAngle, ext1Length)
            Me.ext2Offset = LinearMath.DegreesDistance(extAngle, ext2Length)
            Me.DrawDimensionLines(startPoint, endPoint)

            Dim ali As StringAlignment = StringAlignment.Near
            Dim pOne, pTwo As PointF
            pOne = If(startPoint.Y > endPoint.Y, startPoint, endPoint)
            pTwo = If(startPoint.Y > endPoint.Y, endPoint, startPoint)
            ' When there is room the text is written along the dimension line (rotated 90 degrees),
            ' otherwise horizontally; without room it is placed outside using the alternate settings
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn AndAlso Me.dimLength > Me.DimSettings.FontSize + Me.DimSettings.TextOffset Then
                ' Rotated text needs room for one line of text. It is written along the line only
                ' when the bracketed text also fits; otherwise it is written horizontally at the
                ' middle.
                Me.textPoint.X = Me.LastDimPoint1.X
                Me.textPoint.Y = LinearMath.MidPoint(Me.LastDimPoint1, LastDimPoint2).Y
                If Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                    ' Offset insertion point to satisfy the text offset request
                    Me.textAngle = 1.5707964F
                    Me.textPoint.X -= Math.Abs(Me.DimSettings.TextOffset)
                    ali = StringAlignment.Center
                ElseIf Me.dimLength > Me.DimSettings.FontSize + Me.DimSettings.TextOffset Then
                    Me.textPoint.Y = LinearMath.MidPoint(pOne, pTwo).Y - (Me.DimSettings.FontSize / 2)
                    Me.textAngle = 0
                    ali = StringAlignment.Center
                End If
            Else
                Me.textAngle = 0.0F
                If Me.DimSettings.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above Then
                    Me.textPoint.X = Me.LastDimPoint1.X
                    Me.textPoint.Y = pOne.Y + Me.DimSettings.ArrowsOutDimLineLength + Me.DimSettings.TextOffset
                    ali = StringAlignment.Far
                Else
                    Me.textPoint.X = Me.LastDimPoint1.X
                    ali = StringAlignment.Center
                End If
                ' Outside text is centred in x on the midpoint of the two extension ends.
                Me.textPoint.X = (startPoint.X + Me.extOffset.X + Me.ext1Offset.X + endPoint.X + Me.extOffset.X + Me.ext2Offset.X) / 2
            End If

            ' Draw the text
            Me.DrawDimensionText(Me.dimText, Me.textPoint, CSng(Me.textAngle * LinearMath.RadToDeg), ali) 'radians to degrees convertion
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

            ' The start and end point are swapped when needed so that the start point is the lower one.
            ' The side on which the dimension is drawn is taken from pointOnDimLine.

            If startPoint.Y > endPoint.Y Then LinearMath.SwapPoints(startPoint, endPoint)

            ' After the swap the start is the lower point, which is why dimAngle is always 90
            ' below.
            Me.dimLength = Math.Abs(endPoint.Y - startPoint.Y)
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)
            Me.dimText = If(Me.DimSettings.Prefix.Length > 0, DimSettings.Prefix & dimText, dimText)
            Me.dimText = If(Me.DimSettings.Suffix.Length > 0, dimText & DimSettings.Suffix, dimText)

            Me.dimSide = LinearMath.SignOfDeterminantOfVectors(startPoint, endPoint, pointOnDimLine)
            If Me.dimSide = 0 Then Me.dimSide = 1

            ' Calculate the angles of the dimension line and extension lines
            Me.dimAngle = 90
            ' dimSide 1 puts the extensions to the left (180); any other value puts them to the
            ' right (0).
            Me.extAngle = If(Me.dimSide = 1, 180, 0)

            Me.ext1Length = Me.DimSettings.ExtensionBelow
            Me.ext2Length = Me.DimSettings.ExtensionBelow
            Dim ali As StringAlignment
            If Me.DimSettings.ProximityFixed Then
                Select Case Me.extAngle
                    Case 180
                        If startPoint.X > endPoint.X Then
                            Me.ext1Length = Me.ext2Length + (startPoint.X - endPoint.X)
                        ElseIf startPoint.X < endPoint.X Then
                            Me.ext2Length = Me.ext1Length + (endPoint.X - startPoint.X)
                        End If
                    Case 0
                        If startPoint.X > endPoint.X Then
                            Me.ext2Length = Me.ext1Length + (startPoint.X - endPoint.X)
                        ElseIf startPoint.X < endPoint.X Then
                            Me.ext1Length = Me.ext2Length + (endPoint.X - startPoint.X)
                        End If
                End Select
            Else
                Select Case Me.extAngle
                    ' The extensions reach from each point to the dimension line
                    Case 180
                        ' Example: start x 10, pointOnDimLine x 4 and ExtensionOffset 0.5 give
                        ' 5.5, reaching left to the line.
                        Me.ext1Length = (startPoint.X - pointOnDimLine.X) - Me.DimSettings.ExtensionOffset
                        Me.ext2Length = (endPoint.X - pointOnDimLine.X) - Me.DimSettings.ExtensionOffset
                    Case 0
                        Me.ext1Length = (pointOnDimLine.X - startPoint.X) - Me.DimSettings.ExtensionOffset
                        Me.ext2Length = (pointOnDimLine.X - endPoint.X) - Me.DimSettings.ExtensionOffset
                End Select
            End If

            ' Calculate the extension offsets and draw the dimension lines and arrows
            Me.ext1Offset = LinearMath.DegreesDistance(extAngle, ext1Length)
            Me.ext2Offset = LinearMath.DegreesDistance(extAngle, ext2Length)
            Me.DrawDimensionLines(startPoint, endPoint)

            ali = StringAlignment.Near
            ' When the text fits between the extension lines it is written along the dimension line,
            ' otherwise it is written horizontally beside it
            If Not Me.DimSettings.ForceTextOutside AndAlso Me.DimSettings.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn AndAlso Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                Me.textPoint.X = Me.LastDimPoint1.X
                Me.textPoint.Y = LinearMath.MidPoint(startPoint, endPoint).Y
                ' Offset insertion point to satisfy the text offset request
                Me.textPoint.X -= Math.Abs(Me.DimSettings.TextOffset)
                ' pi / 2 radians, so the text runs up along the dimension line.
                Me.textAngle = 1.5707964F
                ali = StringAlignment.Center
            Else
                Me.textAngle = 0.0F
                Me.textPoint.X = Me.LastDimPoint1.X
                Me.textPoint.Y = LinearMath.MidPoint(startPoint, endPoint).Y - (Me.DimSettings.FontSize / 2)
            End If

            ' Draw the text
            ali = StringAlignment.Center
            Me.DrawDimensionText(Me.dimText, Me.textPoint, CSng(Me.textAngle * LinearMath.RadToDeg), ali)
        End Sub

        ' Converts an isometric point into drawing co-ordinates. In relative entry mode the
        ' converted point is offset from the last point, which then becomes the new last point.
        Public Function PointFIsoToPointF(ByVal value As PointFIso) As PointF Implements IFtInDraw.PointFIsoToPointF

            ' In relative mode each call also moves the last point, so converting the same value
            ' twice lands in two different places.
            Dim result As PointF
            Dim a As Single
            Dim b As Single
            Dim c As Single
            Dim d As Single
            Dim e As Single
            Dim f As Single

            Dim px As Single
            Dim py As Single

            If (entryModeValue = EntryModes.FtInAbsolute) Then
                ' 30 degree angle setup
                LinearMath.DegreesDistance(30, value.X, a, b)

                ' 150 degree angle setup
                LinearMath.DegreesDistance(150, value.Y, c, d)

                ' 90 degree (vertical) angle setup
                LinearMath.DegreesDistance(90, value.Z, e, f)

                ' Resolve endpoint
                px = a + c + e
                py = b + d + f

                result = New PointF(px, py)
            Else
                ' 30 degree angle setup
                LinearMath.DegreesDistance(30, value.X, a, b)

                ' 150 degree angle setup
                LinearMath.DegreesDistance(150, value.Y, c, d)

                ' 90 degree (vertical) angle setup
                LinearMath.DegreesDistance(90, value.Z, e, f)

                ' Resolve endpoint
                px = a + c + e
                py = b + d + f

                lastXValue = px + lastXValue
                lastYValue = py + lastYValue
                result = New PointF(lastXValue, lastYValue)
            End If

            Return result
        End Function

        Public Sub DrawDimensionIsometric(ByVal startPoint As PointFIso, ByVal endPoint As PointFIso, ByVal dimLineDirection As PointFIso, Optional ByVal text As String = Nothing) Implements IFtInDraw.DrawDimensionIsometric

            ' Dimensions the distance between two isometric points. The plane in which the two points lie
            ' and the axis direction given by dimLineDirection select the direction of the extension lines
            ' and the slant of the dimension text. The points are converted to drawing co-ordinates and
            ' dimensioned like an aligned dimension.

            Dim txtAngle As Single
            ' Both conversions go through PointFIsoToPointF. In relative mode endPoint is
            ' therefore taken from startPoint's converted position, and the last point ends up at
            ' point2.
            Dim point1 As PointF ' Holds the cartesian point values for the start of the dimension line
            Dim point2 As PointF ' Holds the cartesian point value for the end of the dimension line

            ' Convert start and end points to cartesian coordinates used to draw the dimension lines
            point1 = Me.PointFIsoToPointF(startPoint)
            point2 = Me.PointFIsoToPointF(endPoint)

            ' Select the extension line direction and the text slant from the plane of the points
            ' and the requested dimension line direction
            If startPoint.X = endPoint.X Then
                ' The two equal co-ordinates name the plane of the dimension. dimLineDirection is
                ' tested axis by axis, and the first matching non-zero component picks the
                ' extension direction and the text slant of 0, 30 or -30 degrees for that plane.
                If startPoint.Y = endPoint.Y Then
                    ' Both points have the same X and Y coordinates (a height)
                    If dimLineDirection.X < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 210
                        txtAngle = 0
                    ElseIf dimLineDirection.X > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 30
                        txtAngle = 0
                    ElseIf dimLineDirection.Y < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 330
                        txtAngle = -30
                    ElseIf dimLineDirection.Y > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 150
                        txtAngle = -30
                    End If
                ElseIf startPoint.Z = endPoint.Z Then
                    ' Both points have the same X and Z coordinates
                    If dimLineDirection.X < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 210
                        txtAngle = -30
                    ElseIf dimLineDirection.X > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 30
                        txtAngle = -30
                    ElseIf dimLineDirection.Z < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 270
                        txtAngle = 30
                    ElseIf dimLineDirection.Z > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 90
                        txtAngle = 30
                    End If
                End If
            ElseIf startPoint.Y = endPoint.Y Then
                If startPoint.X = endPoint.X Then
                    If dimLineDirection.X < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 210
                        txtAngle = 0
                    ElseIf dimLineDirection.X > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 30
                        txtAngle = 0
                    ElseIf dimLineDirection.Y < 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 330
                        txtAngle = -30
                    ElseIf dimLineDirection.Y > 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 150
                        txtAngle = -30
                    End If
                ElseIf startPoint.Z = endPoint.Z Then
                    ' Both points have the same Y and Z coordinates
                    If dimLineDirection.Y < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 330
                        txtAngle = 30
                    ElseIf dimLineDirection.Y > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 150
                        txtAngle = 30
                    ElseIf dimLineDirection.Z < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 270
                        txtAngle = -30
                    ElseIf dimLineDirection.Z > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 90
                        txtAngle = -30
                    End If
                End If
            ElseIf startPoint.Z = endPoint.Z Then
                If startPoint.X = endPoint.X Then
                    ' Both points have the same Z and X coordinates
                    If dimLineDirection.X < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 210
                        txtAngle = -30
                    ElseIf dimLineDirection.X > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 30
                        txtAngle = -30
                    ElseIf dimLineDirection.Z < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 270
                        txtAngle = 30
                    ElseIf dimLineDirection.Z > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 90
                        txtAngle = 30
                    End If
                ElseIf startPoint.Y = endPoint.Y Then
                    ' Both points have the same Z and Y coordinates
                    If dimLineDirection.Y < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 330
                        txtAngle = 30
                    ElseIf dimLineDirection.Y > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 150
                        txtAngle = 30
                    ElseIf dimLineDirection.Z < 0 Then
                        Me.dimSide = -1
                        Me.extAngle = 270
                        txtAngle = -30
                    ElseIf dimLineDirection.Z > 0 Then
                        Me.dimSide = 1
                        Me.extAngle = 90
                        txtAngle = -30
                    End If
                End If
            End If

            ' Make sure the start point is always on the left and the end point is always on the right
            If point1.X > point2.X Then LinearMath.SwapPoints(point1, point2)

            ' Calculate the length of the dimension line
            Me.dimLength = Math.Sqrt((point2.X - point1.X) ^ 2 + (point2.Y - point1.Y) ^ 2)

            ' Figure out which string to print
            Me.dimText = If(String.IsNullOrEmpty(text), Me.FTInConverter.FormatForDisplay(Me.dimLength), text)

            ' Calculate the angle of the dimension line
            If point1.X = point2.X Then
                If point1.Y < point2.Y Then
                    Me.dimAngle = 90
                ElseIf point1.Y > point2.Y Then
                    Me.dimAngle = 270
                End If
            ElseIf point1.Y = point2.Y Then
                If point1.X < point2.X Then
                    Me.dimAngle = 0
                ElseIf point1.X > point2.X Then
                    Me.dimAngle = 180
                End If
            Else
                Me.dimAngle = Math.Atan((point1.Y - point2.Y) / (point1.X - point2.X)) * LinearMath.RadToDeg
            End If

            ' Calculate the rotation angle for the offset point relative to the incident angle of the dimension line
            Dim pointDistance As Single
            Dim radIncident As Single
            Dim py As Single

            ' The user's slant is saved here and restored at the end of the method, so the
            ' isometric slant applies only to this dimension's text. Unlike the other dimension
            ' methods, DimSettings Prefix and Suffix are not added to dimText here.
            Dim tAngle = Me.TextSettings.Slant
            Me.TextSettings.Slant = txtAngle

            If Me.DimSettings.ProximityFixed Then
                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, Me.DimSettings.ExtensionBelow)
                Me.ext2Offset = Me.ext1Offset
            Else
                ' Calculate the perpendicular distance between the measured line and the direction point
                pointDistance = CSng(Math.Sqrt((dimLineDirection.X - point1.X + Me.extOffset.X) ^ 2 + (dimLineDirection.Y - point1.Y + Me.extOffset.Y) ^ 2))
                ' The same perpendicular-distance construction as in the aligned dimension. It
                ' uses the plain X and Y of dimLineDirection against the converted point1.
                radIncident = CSng(Math.Atan((point1.Y - dimLineDirection.Y) / (point1.X - dimLineDirection.X))) - CSng(Me.dimAngle * LinearMath.DegToRad)
                py = CSng(pointDistance * Math.Sin(radIncident))
                Me.ext1Offset = LinearMath.DegreesDistance(Me.extAngle, py)
                Me.ext2Offset = Me.ext1Offset
            End If

            Me.DrawDimensionLines(point1, point2)

            ' Record the TextSettings value for the alignment of the drawn text.
            Dim ali As StringAlignment = StringAlignment.Near
            ' Center the text on the dimension line when it fits between the extension lines,
            ' otherwise place it beside the dimension line using the alternate position settings
            If Not Me.DimSettings.ForceTextOutside Then
                If Me.dimLength > Me.CalculateTextWidth("<" & dimText & ">", Me.DimSettings.Font) Then
                    ' The midpoint of the two extension ends, which is the middle of the dimension
                    ' line.
                    textPoint.X = (point1.X + extOffset.X + ext1Offset.X + point2.X + extOffset.X + ext2Offset.X) / 2
                    textPoint.Y = (point1.Y + extOffset.Y + ext1Offset.Y + point2.Y + extOffset.Y + ext2Offset.Y) / 2
                    ali = StringAlignment.Center
                Else
                    If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                        Me.textPoint.X = point1.X - Me.DimSettings.TextOffset
                        Me.textPoint.Y = (point1.Y + Me.extOffset.Y) + Me.ext1Offset.Y
                        ali = StringAlignment.Far
                    Else
                        Me.textPoint.X = point2.X + Me.DimSettings.TextOffset
                        Me.textPoint.Y = (point2.Y + Me.extOffset.Y) + Me.ext1Offset.Y
                        ali = StringAlignment.Near
                    End If

                End If
            Else
                If Me.DimSettings.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left Then
                    Me.textPoint.X = point1.X - Me.DimSettings.TextOffset
                    Me.textPoint.Y = (point1.Y + Me.extOffset.Y) + Me.ext1Offset.Y
                    ali = StringAlignment.Far
                Else
                    Me.textPoint.X = point2.X + Me.DimSettings.TextOffset
                    Me.textPoint.Y = (point2.Y + Me.extOffset.Y) + Me.ext1Offset.Y
                    ali = StringAlignment.Near
                End If

            End If
            ' Offset insertion point to satisfy the text offset request
            Me.textPoint.X += Me.textOffsetVector.X * Me.dimSide
            Me.textPoint.Y += Me.textOffsetVector.Y * Me.dimSide

            Me.textAngle = If(Me.IsMirroredX = True, Me.dimAngle + 180, Me.dimAngle)

            ' Draw the text
            Me.DrawDimensionText(Me.dimText, Me.textPoint, Me.textAngle, ali)

            Me.TextSettings.Slant = tAngle

        End Sub

#End Region

#Region "PointFIso"

        ' Holds the X, Y and Z co-ordinates of a point in an isometric drawing
        Public Class PointFIso

            ' Variables
            Private xValue As Single
            Private yValue As Single
            Private zValue As Single

            ' Constructor
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Mutable. The parameterless constructor leaves all three co-ordinates at 0.
            ''' </summary>
            Public Sub New(ByVal x As Single, ByVal y As Single, ByVal z As Single)
                Me.X = x
                Me.Y = y
                Me.Z = z
            End Sub

            ' Properties
            Public Property X() As Single
                Get
                    Return Me.xValue
                End Get
                Set(ByVal value As Single)
                    Me.xValue = value
                End Set
            End Property

            Public Property Y() As Single
                Get
                    Return Me.yValue
                End Get
                Set(ByVal value As Single)
                    Me.yValue = value
                End Set
            End Property

            Public Property Z() As Single
                Get
                    Return Me.zValue
                End Get
                Set(ByVal value As Single)
                    Me.zValue = value
                End Set
            End Property

        End Class

#End Region

        ''' <summary>
        ''' Dxf makes PlayDrawing return without output and ScaleFactor return 1.
        ''' </summary>
        Public Enum DestinationType As Integer
            Printer = 0
            Screen = 1
            PrintPreview = 2
            Dxf = 3
        End Enum

        ''' <summary>
        ''' FtInRelative makes most drawing calls read their co-ordinates as offsets from LastX and
        ''' LastY. Several dimension and leader methods switch the mode internally.
        ''' </summary>
        Public Enum EntryModes As Integer
            FtInAbsolute = 0
            FtInRelative = 1
        End Enum

    End Class

End Namespace
