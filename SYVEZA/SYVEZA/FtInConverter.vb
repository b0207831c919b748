Imports System.Math
Namespace SYVEZA
''' <summary>
''' FtInConverter class used to convert String to Single and vice-versa
''' </summary>
Public Class FtInConverter
    Private _DecimalPlaces As Integer
    Private _FractionalAccuracy As Denominators
    Private _ShowDash As Boolean
    Private _TrailingZeros As Boolean
    Private _Units As FtInUnits
    Private _BaseUnits As BaseUnit
    Private _ShowUnits As Boolean
    Private _ShowMMSeparator As Boolean
    Const PI As Single = 3.14159265
    Const FEETPERMILE As Integer = 5280
    Const YARDSPERMILE As Integer = 1760

    Public Enum BaseUnit
        InchBase
        MillimeterBase
    End Enum

    ''' <summary>
    ''' Each value is the denominator itself, used directly as steps per inch.
    ''' </summary>
    Public Enum Denominators
        One = 1
        Half = 2
        Quarter = 4
        Eigth = 8
        Sixteenth = 16
        ThirtySecond = 32
        SixtyFourth = 64
        OneTwentyEigth = 128
    End Enum

    Public Enum FtInAccuracy
        FtIn64 = 64
        FtIn32 = 32
        FtIn16 = 16
        FtIn8 = 8
        FtIn4 = 4
        FtIn2 = 2
        FtIn1 = 1
    End Enum

    Public Enum FtInUnits
        DecimalInches
        DecimalFeet
        DecimalFeetInches
        FractionalInches
        FractionalFeetInches
        Centimeters
        Millimeters
        SquareInches
        CubicInches
    End Enum

    Public Sub New()
        'Sets default values
        Me._DecimalPlaces = 4
        Me._FractionalAccuracy = Denominators.Sixteenth
        Me._ShowDash = True
        Me._TrailingZeros = False
        Me._Units = FtInUnits.FractionalFeetInches
        Me._BaseUnits = BaseUnit.InchBase
        Me._ShowUnits = True
        Me._ShowMMSeparator = False
    End Sub

    Public Property BaseUnits() As BaseUnit
        Get
            Return Me._BaseUnits
        End Get
        Set(ByVal Value As BaseUnit)
            Me._BaseUnits = Value
        End Set
    End Property

    Public Property DecimalPlaces() As Integer
        Get
            Return Me._DecimalPlaces
        End Get
        Set(ByVal Value As Integer)
            Me._DecimalPlaces = Value
        End Set
    End Property

    Public Property DisplayUnits() As FtInUnits
        Get
            Return Me._Units
        End Get
        Set(ByVal Value As FtInUnits)
            Me._Units = Value
        End Set
    End Property

    Public Property FractionalAccuracy() As Denominators
        Get
            Return Me._FractionalAccuracy
        End Get
        Set(ByVal Value As Denominators)
            Me._FractionalAccuracy = Value
        End Set
    End Property

    Public Property ShowDash() As Boolean
        Get
            Return Me._ShowDash
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowDash = Value
        End Set
    End Property

    Public Property ShowMMSeparator() As Boolean
        Get
            Return Me._ShowMMSeparator
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowMMSeparator = Value
        End Set
    End Property

    Public Property ShowUnits() As Boolean
        Get
            Return Me._ShowUnits
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowUnits = Value
        End Set
    End Property

#Region "FormatForDisplay Overloads"
    ''' <summary>
    ''' Formats a value based on object properties.  Returns value as a string
    ''' </summary>
    ''' <returns>Returns the formatted string</returns>
    Overloads Public Function FormatForDisplay(ByVal value As Single) As String
        Return FormatForDisplay(value, Me.DisplayUnits, Me.BaseUnits, Me.FractionalAccuracy, Me.DecimalPlaces, Me.ShowUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits) As String
        Return FormatForDisplay(value, displayUnits, Me.BaseUnits, Me.FractionalAccuracy, Me.DecimalPlaces, Me.ShowUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, Me.FractionalAccuracy, Me.DecimalPlaces, Me.ShowUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal fractionalAccuracy As Denominators) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, fractionalAccuracy, Me.DecimalPlaces, Me.ShowUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal fractionalAccuracy As Denominators, ByVal showUnits As Boolean) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, fractionalAccuracy, Me.DecimalPlaces, showUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal fractionalAccuracy As Denominators, ByVal showUnits As Boolean, ByVal showDash As Boolean) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, fractionalAccuracy, Me.DecimalPlaces, showUnits, showDash, Me.ShowMMSeparator)
    End Function

    ''' <summary>
    ''' A Denominators argument selects the earlier four-argument overload; a plain Integer selects
    ''' this one, which sets decimal places.
    ''' </summary>
    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal decimalPlaces As Integer) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, Me.FractionalAccuracy, decimalPlaces, Me.ShowUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal decimalPlaces As Integer, ByVal showUnits As Boolean) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, Me.FractionalAccuracy, decimalPlaces, showUnits, Me.ShowDash, Me.ShowMMSeparator)
    End Function

    Overloads Public Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal decimalPlaces As Integer, ByVal showUnits As Boolean, ByVal showMMSeparator As Boolean) As String
        Return FormatForDisplay(value, displayUnits, baseUnits, Me.FractionalAccuracy, decimalPlaces, showUnits, Me.ShowDash, showMMSeparator)
    End Function

    ''' <summary>
    ''' Does all formatting from explicit settings; the instance overloads fill the rest from
    ''' properties. The result is trimmed and negatives get a leading "-".
    ''' </summary>
    Overloads Public Shared Function FormatForDisplay(ByVal value As Single, ByVal displayUnits As FtInUnits, ByVal baseUnits As BaseUnit, ByVal fractionalAccuracy As Denominators, ByVal decimalPlaces As Integer, ByVal showUnits As Boolean, ByVal showDash As Boolean, ByVal showMMSeparator As Boolean) As String

        Dim parsedString As String = String.Empty

        'Declare temporary variables to be used for non-fractional values
        Dim ptrFt As Integer, ptrIn As Integer
        Dim ptrDec As Single

        Dim ptrV1 As Integer
        Dim dashString As String = "-"
        Dim isNegative As Boolean = False

        Dim ftUnits As String = String.Empty
        Dim inUnits As String = String.Empty
        Dim cmUnits As String = String.Empty
        Dim mmUnits As String = String.Empty

        Dim decPlacesString As String = String.Empty

        'Accounts for negative numbers
        If value < 0 Then
            isNegative = True
            value = Math.Abs(value)
        End If

        'Convert our value to inches if necessary
        Select Case displayUnits
            ' value is taken to be in base units, and only a mismatch between base and display
            ' units converts it. 25.4 is millimetres per inch, 645.16 its square and 16387.064 its
            ' cube.
            Case FtInUnits.Centimeters, FtInUnits.Millimeters
                If baseUnits = BaseUnit.InchBase Then value = value * 25.4
            Case FtInUnits.DecimalInches, FtInUnits.DecimalFeet, FtInUnits.DecimalFeetInches, FtInUnits.FractionalInches, FtInUnits.FractionalFeetInches
                If baseUnits = BaseUnit.MillimeterBase Then value = value / 25.4
            Case FtInUnits.SquareInches
                If baseUnits = BaseUnit.MillimeterBase Then value = value / 645.16
            Case FtInUnits.CubicInches
                If baseUnits = BaseUnit.MillimeterBase Then value = value / 16387.064
        End Select

        'SETS DECIMAL PLACES
        If decimalPlaces = 0 Then
            decPlacesString = "0"
        Else
            decPlacesString = "0." & StrDup(decimalPlaces, "0")
        End If

        If ShowDash Then
            dashString = "-"
        Else
            ' Without a dash, a single space separates feet from inches.
            dashString = Space(1)
        End If

        ' Area and volume text ignores this flag and always names its units.
        If ShowUnits Then
            ftUnits = " Feet"
            inUnits = " Inches"
            cmUnits = " CM"
            mmUnits = " MM"
        Else
            ftUnits = ""
            inUnits = ""
            cmUnits = ""
            mmUnits = ""
        End If

        Select Case displayUnits
            Case FtInUnits.DecimalInches
                parsedString = Format(value, decPlacesString) & inUnits
            Case FtInUnits.DecimalFeet
                parsedString = Format(value / 12, decPlacesString) & ftUnits
            Case FtInUnits.DecimalFeetInches
                ' Rounded to the places shown first, so 11.999 carries into the feet.
                value = CSng(Math.Round(value, decimalPlaces, MidpointRounding.AwayFromZero))
                'Dimension Temporary variables
                ptrFt = CType(Fix(value / 12), Integer)
                ptrIn = CType(Int(value - (ptrFt * 12)), Integer)
                ptrDec = value - (ptrFt * 12) - ptrIn

                If ptrFt = 0 Then
                    parsedString = Format(ptrIn + ptrDec, decPlacesString) & inUnits
                Else
                    parsedString = Format(ptrFt, "") & ftUnits & dashString & Format(ptrIn + ptrDec, decPlacesString) & inUnits
                End If
            Case FtInUnits.FractionalInches, FtInUnits.FractionalFeetInches
                Dim fractionText As String = String.Empty
                If displayUnits = FtInUnits.FractionalFeetInches Then
                    ' FractionalInches keeps all whole inches, so 30.5 shows "30 1/2 Inches".
                    ptrFt = CType(Fix(value / 12), Integer)
                Else
                    ptrFt = 0
                End If
                ptrIn = CType(Int(value - (ptrFt * 12)), Integer)
                ptrDec = value - (ptrFt * 12) - ptrIn
                ptrV1 = RoundHalfUp(ptrDec * fractionalAccuracy)

                ' The fraction rounded up to a whole inch. For 3.97 in sixteenths, 0.97 * 16 =
                ' 15.52 rounds to 16, so the result is 4 inches with no fraction.
                If ptrV1 = CInt(fractionalAccuracy) Then
                    ptrIn = ptrIn + 1
                    ' Only the feet-inches form carries into feet. 11.99 in sixteenths becomes "1
                    ' Feet-0 Inches", while FractionalInches shows "12 Inches".
                    If displayUnits = FtInUnits.FractionalFeetInches And ptrIn = 12 Then
                        ptrIn = 0
                        ptrFt = ptrFt + 1
                    End If
                    ptrDec = 0
                    ptrV1 = 0
                    fractionText = String.Empty
                ElseIf ptrV1 = 0 Then
                    ptrDec = 0
                    fractionText = String.Empty
                Else
                    'Reduces the fraction (eg. 8\16 = 4\8 = 2\4 = 1\2)
                    Dim numerator As Double = ptrV1
                    Dim denominatorDbl As Double = CInt(fractionalAccuracy)
                    ' Halves both parts while both are even. Denominators are powers of two, so
                    ' 8/16 reduces to 1/2 and 6/16 to 3/8.
                    While (numerator Mod 2 = 0 And denominatorDbl Mod 2 = 0 And denominatorDbl Mod 2 Mod 2 = 0)
                        numerator = numerator / 2
                        denominatorDbl = denominatorDbl / 2
                    End While
                    fractionText = CStr(numerator) & "/" & CStr(denominatorDbl)
                End If

                'Checks whether we have feet or not.
                If ptrFt = 0 Then
                    If ptrIn <> 0 Then
                        ' ptrDec is cleared whenever the fraction rounded away, so a non-zero
                        ' value here means fractionText holds a fraction.
                        If ptrDec <> 0 Then
                            parsedString = CStr(ptrIn) & " " & fractionText & inUnits
                        Else
                            parsedString = CStr(ptrIn) & inUnits
                        End If
                    Else
                        If ptrDec <> 0 Then
                            parsedString = fractionText & inUnits
                        Else
                            ' Zero shows as "0" with the inch unit, never as an empty string.
                            parsedString = "0" & inUnits
                        End If
                    End If
                Else
                    If ptrDec <> 0 Then
                        parsedString = CStr(ptrFt) & ftUnits & dashString & CStr(ptrIn) & " " & fractionText & inUnits
                    Else
                        parsedString = CStr(ptrFt) & ftUnits & dashString & CStr(ptrIn) & inUnits
                    End If
                End If
            Case FtInUnits.Centimeters
                ' value is in millimetres here. For 3 inches with inch base, 76.2 mm / 10 gives
                ' "7.6200 CM".
                parsedString = Format(value / 10, decPlacesString)
                If ShowMMSeparator Then
                    Dim mainNumberString As String = parsedString
                    Dim decNumberString As String = String.Empty

                    'If value contains decimal places, split string
                    If InStr(parsedString, ".") > 0 Then
                        mainNumberString = Left(parsedString, InStr(parsedString, ".") - 1)
                        ' Keeps the decimal point together with the digits after it.
                        decNumberString = Right(parsedString, Len(parsedString) - InStr(parsedString, ".") + 1)
                    End If

                    If mainNumberString.Length > 3 Then
                        ' Groups of three from the right, so "1234567" becomes "1 234 567". Only
                        ' "." is looked for as the decimal point.
                        For i As Integer = mainNumberString.Length - 3 To 1 Step -3
                            'Inserts space for every three digits from the end
                            mainNumberString = mainNumberString.Insert(i, Space(1))
                        Next i
                    End If

                    parsedString = mainNumberString & decNumberString & cmUnits
                Else
                    parsedString = parsedString & cmUnits
                End If

            Case FtInUnits.Millimeters
                parsedString = Format(value, decPlacesString)
                If ShowMMSeparator Then
                    Dim mainNumberString As String = parsedString
                    Dim decNumberString As String = String.Empty

                    'If value contains decimal places, split string
                    If InStr(parsedString, ".") > 0 Then
                        mainNumberString = Left(parsedString, InStr(parsedString, ".") - 1)
                        decNumberString = Right(parsedString, Len(parsedString) - InStr(parsedString, ".") + 1)
                    End If

                    If mainNumberString.Length > 3 Then
                        For i As Integer = mainNumberString.Length - 3 To 1 Step -3
                            'Insert space for every three digits from the end
                            mainNumberString = mainNumberString.Insert(i, Space(1))
                        Next i
                    End If

                    parsedString = mainNumberString & decNumberString & mmUnits
                Else
                    parsedString = parsedString & mmUnits
                End If
            Case FtInUnits.SquareInches
                parsedString = FormatSquare(value, decimalPlaces)
            Case FtInUnits.CubicInches
                parsedString = FormatCubic(value, decimalPlaces)
        End Select
        If isNegative Then
            'Adds negative sign in front
            parsedString = "-" & parsedString
        End If

        'Trims spaces right and left
        Return Trim(parsedString)
    End Function


    Private Shared Function FormatSquare(ByVal a As Single, ByVal decPoints As Integer) As String
        'Returns value in square feet or square inches
        If a >= 144 Then
            Return FormatDecimals(a / 144, decPoints) & " Square Feet"
        Else
            Return FormatDecimals(a, decPoints) & " Square Inches"
        End If
    End Function

    Private Shared Function FormatSquareInches(ByVal a As Single, ByVal decPoints As Integer) As String
        'Returns value in square inches
        Return FormatDecimals(a, decPoints) & " Square Inches"
    End Function

    Private Shared Function FormatSquareFeet(ByVal a As Single, ByVal decPoints As Integer) As String
        'Returns value in square feet
        Return FormatDecimals(a / 144, decPoints) & " Square Feet"
    End Function

    Private Shared Function FormatCubic(ByVal a As Single, ByVal decPoints As Integer) As String
        ' 1728 cubic inches make a cubic foot.
        If a >= 1728 Then
            Return FormatDecimals(a / 1728, decPoints) & " Cubic Feet"
        Else
            Return FormatDecimals(a, decPoints) & " Cubic Inches"
        End If
    End Function

    Private Shared Function FormatCubicInches(ByVal a As Single, ByVal decPoints As Integer) As String
        'Returns value in cubic inches
        Return FormatDecimals(a, decPoints) & " Cubic Inches"
    End Function

    Private Shared Function FormatCubicFeet(ByVal a As Single, ByVal decPoints As Integer) As String
        'Returns value in cubic feet
        Return FormatDecimals(a / 1728, decPoints) & " Cubic Feet"
    End Function
#End Region

    ''' <summary>
    ''' Parses a string of any format, returns result as a decimal
    ''' </summary>
    ''' <param name="value">The value to parse into a Single value</param>
    ''' <returns>Single - the single value represented in decimal</returns>
    ''' <remarks>
    ''' Supports a string of any fractional, decimal or decimal-fraction format in feet and inches
    ''' </remarks>
    Public Shared Function ParseFtInchString(ByVal value As String) As Single
        ' Any statement that throws is skipped and execution continues, so a part that fails to
        ' convert counts as 0 and the function never throws.
        On Error Resume Next

        'Local variables
        Dim lenOfString, posOfChar, dashPos, charLoc As Integer
        Dim numberStr, dispNum1, inchFractionDisplay As String
        Dim feetNumber, inNumber As Double
        Dim numerator As String
        Dim numeratorValue, denominatorValue As Decimal

        'Initialize all variables
        Dim negNum As Integer = 1
        Dim dispNum2 As String = String.Empty
        Dim denominator As String = String.Empty

        'Trims any white spaces, and the separators that FormatForDisplay puts between groups of three digits ("1 200 MM")
        value = System.Text.RegularExpressions.Regex.Replace(Trim(value), "(?<=\d) (?=\d{3}([ .]|$))", "")

        'Test if number is negative; Update flag negNum if true
        If InStr(value, "-") = 1 Then
            negNum = -1
            value = Right(value, Len(value) - 1)
        End If
        If Right(Trim(value), 1) = "-" Then
            value = Trim(value)
            value = Left(value, Len(value) - 1)
        Else
            value = Trim(value)
        End If

        'Gets the number of characters of the number now
        lenOfString = value.Length

        'Find position of feet identifier
        posOfChar = InStr(value, " Feet")

        'Find the feet portion and convert it to inches
        If posOfChar <> 0 Then
            numberStr = Left(value, posOfChar - 1)
            feetNumber = (CType(numberStr, Double) * 12)
        End If

        'Get the inches portion, after " Feet"
        inchFractionDisplay = LTrim(Right(value, lenOfString - posOfChar - If(posOfChar = 0, 0, 4)))

        'Obtain length of this portion
        lenOfString = Len(inchFractionDisplay)

        'Eliminates a leading separator
        dashPos = InStr(inchFractionDisplay, "-")
        ' A dash right after the feet part is dropped, but a lone "-" is kept.
        If dashPos = 1 And lenOfString > 1 Then inchFractionDisplay = Right(inchFractionDisplay, lenOfString - dashPos)

        'Removes all possible dash separators and replaces with a space
        inchFractionDisplay = LTrim(inchFractionDisplay)

        ' Remaining dashes become spaces, so "6-1/2" reads as "6 1/2".
        Do Until dashPos = 0
            dashPos = InStr(inchFractionDisplay, "-")
            If dashPos <> 0 Then
                Mid(inchFractionDisplay, dashPos, 1) = " "
            End If
        Loop

        'Finds Inchs position and eliminates strings it after
        posOfChar = InStr(inchFractionDisplay, " Inches")
        If posOfChar <> 0 Then
            inchFractionDisplay = Left(inchFractionDisplay, posOfChar - 1)
        End If

        lenOfString = Len(inchFractionDisplay)

        'Finds the space between the inches and fractions
        charLoc = InStr(inchFractionDisplay, " ")
        ' A single token is either a bare fraction such as "3/8" (0 whole inches, giving 0.375) or
        ' whole inches such as "7.25".
        If charLoc = 0 Then
            'This means there is no whole number in inches and no fraction
            If InStr(inchFractionDisplay, "/") > 1 Then
                'Checks if fractional portion starts with whole fraction.  If so, then there is no whole number
                dispNum1 = "0"
                dispNum2 = inchFractionDisplay
            Else
                dispNum1 = inchFractionDisplay
            End If

        Else
            'Gets the fractional from the whole number
            dispNum1 = Left(inchFractionDisplay, charLoc - 1)
            ' Two tokens are whole inches and a fraction, so "6 1/2" gives 6 and "1/2", for 6.5.
            dispNum2 = Right(inchFractionDisplay, lenOfString - charLoc)
        End If

        'Initialize inChNumber for operation
        inNumber = CType(dispNum1, Double)

        'Obtain length of this portion
        lenOfString = Len(dispNum2)

        'Find position of fract sign
        posOfChar = InStr(dispNum2, "/")
        If posOfChar <> 0 Then
            numerator = Left(dispNum2, posOfChar - 1)
            denominator = Right(dispNum2, lenOfString - posOfChar)
        Else
            ' Without a fraction, 0/1 is added.
            numerator = "0"
            denominator = "1"
        End If

        numeratorValue = CType(numerator, Decimal)
        denominatorValue = CType(denominator, Decimal)
        ' A zero denominator throws and the line is skipped, leaving fractionalReturn at 0.
        Dim fractionalReturn As Double = CType(numeratorValue / denominatorValue, Double)

        If negNum = -1 Then
            ParseFtInchString = (CType(feetNumber + inNumber + fractionalReturn, Single)) * -1
        Else
            ParseFtInchString = CType(feetNumber + inNumber + fractionalReturn, Single)
        End If
    End Function

    ''' <summary>
    ''' Parses a square inch or square foot string, returns result in square inches
    ''' </summary>
    ''' <param name="value">The value to parse into a Single value</param>
    ''' <returns>Single - the single value represented in decimal</returns>
    Public Shared Function ParseSquareFtInchString(ByVal value As String) As Single
        On Error Resume Next

        'Trim spaces
        value = Trim(value)

        ' Only the "SqIn" and "SqFt" markers are recognised. The last five characters, such as "
        ' SqIn", are dropped before converting, so "2 SqFt" gives 288. Anything else returns 0.
        If InStr(value, "SqIn") > 0 Then
            ParseSquareFtInchString = CSng(Left(value, Len(value) - 5))
        ElseIf InStr(value, "SqFt") > 0 Then
            ParseSquareFtInchString = CSng(Left(value, Len(value) - 5)) * 144
        End If
    End Function

    ''' <summary>
    ''' Parses a cubic inch or cubic foot string, returns result in cubic inches
    ''' </summary>
    ''' <param name="value">The value to parse into a Single value</param>
    ''' <returns>Single - the single value represented in decimal</returns>
    Public Shared Function ParseCubicFtInchString(ByVal value As String) As Single
        On Error Resume Next

        'Trim spaces
        value = value.Trim

        ' Only "CuIn" and "CuFt" are recognised, with the last five characters dropped, so "2
        ' CuFt" gives 3456. Anything else returns 0.
        If InStr(value, "CuIn") > 0 Then
            ParseCubicFtInchString = CSng(Left(value, Len(value) - 5))
        ElseIf InStr(value, "CuFt") > 0 Then
            ParseCubicFtInchString = CSng(Left(value, Len(value) - 5)) * 1728
        End If
    End Function

    Public Function InchesToMillimeters(ByVal inches As Single) As Single
        Return inches * 25.4
    End Function

    Public Function MillimetersToInches(ByVal millimeters As Single) As Single
        Return millimeters / 25.4
    End Function

#Region "Private Functions"

    ''' <summary>
    ''' Trailing zeros after the point and a bare point are removed, so "2.0000" gives "2" and
    ''' "100" stays "100". A single remaining decimal digit is padded, so "2.5000" gives "2.50".
    ''' FormatNumber groups thousands by the current culture.
    ''' </summary>
    Private Shared Function FormatDecimals(ByVal d As Double, ByVal decPoints As Integer) As String
        On Error Resume Next

        'Formats to any desired decimal points
        FormatDecimals = FormatNumber(d, decPoints, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        'Removes trailing .000 from end of string
        While InStr(FormatDecimals, ".") > 0 And FormatDecimals.EndsWith("0")
            FormatDecimals = FormatDecimals.Substring(0, FormatDecimals.Length - 1)
        End While

        'Removes the ending decimal pt if it exists
        If Right(FormatDecimals, 1) = "." Then
            FormatDecimals = Left(FormatDecimals, Len(FormatDecimals) - 1)
            'Returns value if there is no decimal after first pt
        ElseIf InStr(FormatDecimals, ".") > 0 And InStr(FormatDecimals, ".") = Len(FormatDecimals) - 1 Then
            FormatDecimals = FormatDecimals & "0"
        End If
    End Function

    Private Shared Function RoundHalfUp(ByVal num As Double) As Integer
        'Rounds number up if decimal is >= .5
        Dim retVal As Integer = CType(num, Integer)
        If num - retVal >= 0.5 Then retVal = retVal + 1
        Return retVal
    End Function

    Private Function ParseDenominator(ByVal str As String) As Integer
        'Parses the denominator
        Dim returnValue2 As Integer
        If InStr(str, "Feet") > 0 Or InStr(str, "Inches") > 0 Then
            returnValue2 = 0
        ElseIf InStr(str, "/") > 0 Then
            Dim denomStr As String = Mid(str, InStr(str, "/") + 1, Len(str) - InStr(str, "/"))
            If Not IsNumeric(denomStr) Then denomStr = Mid(denomStr, 1, Len(denomStr) - 1)
            returnValue2 = CInt(denomStr)
        Else
            returnValue2 = 0
        End If
        Return returnValue2
    End Function
#End Region

End Class
End Namespace
