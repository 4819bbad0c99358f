' Stand-in for the CAD host (not the real host API): group codes, typed values and result buffers.
Namespace Teigha.DatabaseServices

    ''' <summary>Group codes, with the DXF numbers.</summary>
    Public Enum DxfCode As Short
        Invalid = -9999
        XDictionary = -6
        PReactors = -5
        [Operator] = -4
        XDataStart = -3
        FirstEntityId = -2
        HeaderId = -2
        [End] = -1
        Start = 0
        Text = 1
        XRefPath = 1
        ShapeName = 2
        BlockName = 2
        AttributeTag = 2
        SymbolTableName = 2
        MlineStyleName = 2
        SymbolTableRecordName = 2
        AttributePrompt = 3
        DimStyleName = 3
        LinetypeProse = 3
        TextFontFile = 3
        Description = 3
        DimPostString = 3
        TextBigFontFile = 4
        DimensionAlternativePrefixSuffix = 4
        CLShapeName = 4
        SymbolTableRecordComments = 4
        Handle = 5
        DimensionBlock = 5
        LinetypeName = 6
        DimBlk1 = 6
        DimBlk2 = 7
        TextStyleName = 7
        LayerName = 8
        CLShapeText = 9
        XCoordinate = 10
        YCoordinate = 20
        ZCoordinate = 30
        Elevation = 38
        Thickness = 39
        Real = 40
        TxtSize = 40
        ViewportHeight = 40
        TxtStyleXScale = 41
        ViewWidth = 41
        ViewportAspect = 41
        TxtStylePSize = 42
        ViewLensLength = 42
        ViewFrontClip = 43
        ViewBackClip = 44
        ShapeXOffset = 44
        ShapeYOffset = 45
        ViewHeight = 45
        ShapeScale = 46
        PixelScale = 47
        LinetypeScale = 48
        DashLength = 49
        MlineOffset = 49
        LinetypeElement = 49
        Angle = 50
        ViewportSnapAngle = 50
        ViewportTwist = 51
        Visibility = 60
        LayerLinetype = 61
        Color = 62
        HasSubentities = 66
        ViewportVisibility = 67
        ViewportActive = 68
        ViewportNumber = 69
        Int16 = 70
        ViewMode = 71
        CircleSides = 72
        ViewportZoom = 73
        ViewportIcon = 74
        ViewportSnap = 75
        ViewportGrid = 76
        ViewportSnapStyle = 77
        ViewportSnapPair = 78
        RegAppFlags = 71
        TxtStyleFlags = 71
        LinetypeAlign = 72
        LinetypePdc = 73
        Int32 = 90
        Subclass = 100
        EmbeddedObjectStart = 101
        ControlString = 102
        DimVarHandle = 105
        UcsOrg = 110
        UcsOrientationX = 111
        UcsOrientationY = 112
        XReal = 140
        ViewBrightness = 141
        ViewContrast = 142
        Int64 = 160
        XInt16 = 170
        NormalX = 210
        NormalY = 220
        NormalZ = 230
        XXInt16 = 270
        Int8 = 280
        RenderMode = 281
        Bool = 290
        XTextString = 300
        BinaryChunk = 310
        ArbitraryHandle = 320
        SoftPointerId = 330
        HardPointerId = 340
        SoftOwnershipId = 350
        HardOwnershipId = 360
        LineWeight = 370
        PlotStyleNameType = 380
        PlotStyleNameId = 390
        ExtendedInt16 = 400
        LayoutName = 410
        ColorRgb = 420
        ColorName = 430
        Alpha = 440
        GradientObjType = 450
        GradientPatType = 451
        GradientTintType = 452
        GradientColCount = 453
        GradientAngle = 460
        GradientShift = 461
        GradientTintVal = 462
        GradientColVal = 463
        GradientName = 470
        Comment = 999
        ExtendedDataAsciiString = 1000
        ExtendedDataRegAppName = 1001
        ''' <summary>The application name of extended data (the same code as ExtendedDataRegAppName).</summary>
        ExtendedDataName = 1001
        ''' <summary>The application name of extended data (the same code as ExtendedDataRegAppName).</summary>
        ExtendedDataAppId = 1001
        ExtendedDataControlString = 1002
        ExtendedDataLayerName = 1003
        ExtendedDataBinaryChunk = 1004
        ExtendedDataHandle = 1005
        ExtendedDataXCoordinate = 1010
        ExtendedDataWorldXCoordinate = 1011
        ExtendedDataWorldXDisp = 1012
        ExtendedDataWorldXDir = 1013
        ExtendedDataYCoordinate = 1020
        ExtendedDataWorldYCoordinate = 1021
        ExtendedDataWorldYDisp = 1022
        ExtendedDataWorldYDir = 1023
        ExtendedDataZCoordinate = 1030
        ExtendedDataWorldZCoordinate = 1031
        ExtendedDataWorldZDisp = 1032
        ExtendedDataWorldZDir = 1033
        ExtendedDataReal = 1040
        ExtendedDataDist = 1041
        ExtendedDataScale = 1042
        ExtendedDataInteger16 = 1070
        ExtendedDataInteger32 = 1071
    End Enum

    ''' <summary>A group code with its value.</summary>
    Partial Public Structure TypedValue
        Public ReadOnly TypeCode As Short
        Public ReadOnly Value As Object

        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode) : Me.Value = value
        End Sub

        Public Sub New(typeCode As Integer)
            Me.New(typeCode, Nothing)
        End Sub

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is TypedValue Then Return False
            Dim Other As TypedValue = DirectCast(obj, TypedValue)
            Return Other.TypeCode = TypeCode AndAlso Object.Equals(Other.Value, Value)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return TypeCode.GetHashCode() Xor If(Value Is Nothing, 0, Value.GetHashCode())
        End Function

        Public Overrides Function ToString() As String
            Return "(" & TypeCode.ToString() & "," & Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture) & ")"
        End Function
    End Structure

    ''' <summary>Steps through the values of a result buffer.</summary>
    Partial Public Class ResultBufferEnumerator
        Inherits HostEnumerator(Of TypedValue)

        Friend Sub New(vals As List(Of TypedValue))
            MyBase.New(vals)
        End Sub
    End Class

    ''' <summary>A list of typed values.</summary>
    Partial Public Class ResultBuffer
        Implements IEnumerable(Of TypedValue), IDisposable

        Private ReadOnly Vals As New List(Of TypedValue)

        Public Sub New()
        End Sub

        Public Sub New(ParamArray values As TypedValue())
            If values IsNot Nothing Then Vals.AddRange(values)
        End Sub

        Public Sub Add(value As TypedValue)
            Vals.Add(value)
        End Sub

        Public Function AsArray() As TypedValue()
            Return Vals.ToArray()
        End Function

        Public Function GetEnumerator() As ResultBufferEnumerator
            Return New ResultBufferEnumerator(New List(Of TypedValue)(Vals))
        End Function

        Private Function GetEnumeratorOfT() As IEnumerator(Of TypedValue) Implements IEnumerable(Of TypedValue).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Equal when both hold the same codes and values in the same order.</summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim Other As ResultBuffer = TryCast(obj, ResultBuffer)
            Return Other IsNot Nothing AndAlso Other.Vals.SequenceEqual(Vals)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Vals.Count
        End Function

        Public Overrides Function ToString() As String
            Return "(" & String.Join("", Vals.Select(Function(Tv) Tv.ToString())) & ")"
        End Function

        ''' <summary>
        ''' Dispose frees nothing in this stub, and the values stay readable afterwards; the host's
        ''' ResultBuffer wraps a native value chain that Dispose releases.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace IntelliCAD.Constants

    ''' <summary>The group codes as the IntelliCAD namespace names them (the same numbers as Teigha.DatabaseServices.DxfCode).</summary>
    Public Enum DxfCode As Short
        [Operator] = -4
        Start = 0
        Text = 1
        BlockName = 2
        LayerName = 8
        ExtendedDataAsciiString = 1000
        ExtendedDataRegAppName = 1001
        ExtendedDataControlString = 1002
        ExtendedDataLayerName = 1003
        ExtendedDataBinaryChunk = 1004
        ExtendedDataHandle = 1005
        ExtendedDataReal = 1040
        ExtendedDataInteger16 = 1070
        ExtendedDataInteger32 = 1071
    End Enum

End Namespace
