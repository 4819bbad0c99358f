' Stand-in for the CAD host (not the real host API): Teigha.Geometry Matrix3d, Scale3d, CoordinateSystem3d.
Namespace Teigha.Geometry

    ''' <summary>
    ''' A 4x4 transformation matrix, row major, acting on column vectors: p' = M * p, so the
    ''' translation is the last column. Immutable; a default (unset) matrix is the identity.
    ''' </summary>
    Partial Public Structure Matrix3d
        Private M As Double()

        ''' <summary>Builds a matrix from 16 values, row by row.</summary>
        Public Sub New(values As Double())
            M = CType(values.Clone(), Double())
        End Sub

        Public Shared ReadOnly Property Identity As Matrix3d
            Get
                Return New Matrix3d(New Double() {1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1})
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, col As Integer) As Double
            Get
                If M Is Nothing Then Return If(row = col, 1.0, 0.0)
                Return M(row * 4 + col)
            End Get
        End Property

        ''' <summary>The matrix whose columns are the three axes and the origin.</summary>
        Private Shared Function FromAxes(org As Point3d, axsX As Vector3d, axsY As Vector3d, axsZ As Vector3d) As Matrix3d
            Return New Matrix3d(New Double() {axsX.X, axsY.X, axsZ.X, org.X,
                                              axsX.Y, axsY.Y, axsZ.Y, org.Y,
                                              axsX.Z, axsY.Z, axsZ.Z, org.Z,
                                              0, 0, 0, 1})
        End Function

        ''' <summary>A translation by the vector.</summary>
        Public Shared Function Displacement(v As Vector3d) As Matrix3d
            Return New Matrix3d(New Double() {1, 0, 0, v.X, 0, 1, 0, v.Y, 0, 0, 1, v.Z, 0, 0, 0, 1})
        End Function

        ''' <summary>A uniform scaling by the factor about the centre point.</summary>
        Public Shared Function Scaling(scaleAll As Double, center As Point3d) As Matrix3d
            Dim F As Double = 1 - scaleAll
            Return New Matrix3d(New Double() {scaleAll, 0, 0, center.X * F,
                                              0, scaleAll, 0, center.Y * F,
                                              0, 0, scaleAll, center.Z * F,
                                              0, 0, 0, 1})
        End Function

        ''' <summary>A rotation by the angle (radians, counterclockwise looking down the axis) about the axis through the centre.</summary>
        Public Shared Function Rotation(angle As Double, axis As Vector3d, center As Point3d) As Matrix3d
            Dim U As Vector3d = axis.GetNormal()
            Dim C As Double = Math.Cos(angle), S As Double = Math.Sin(angle), T As Double = 1 - C
            Dim R00 As Double = T * U.X * U.X + C, R01 As Double = T * U.X * U.Y - S * U.Z, R02 As Double = T * U.X * U.Z + S * U.Y
            Dim R10 As Double = T * U.X * U.Y + S * U.Z, R11 As Double = T * U.Y * U.Y + C, R12 As Double = T * U.Y * U.Z - S * U.X
            Dim R20 As Double = T * U.X * U.Z - S * U.Y, R21 As Double = T * U.Y * U.Z + S * U.X, R22 As Double = T * U.Z * U.Z + C
            ' The centre stays fixed: translation = c - R c.
            Dim Tx As Double = center.X - (R00 * center.X + R01 * center.Y + R02 * center.Z)
            Dim Ty As Double = center.Y - (R10 * center.X + R11 * center.Y + R12 * center.Z)
            Dim Tz As Double = center.Z - (R20 * center.X + R21 * center.Y + R22 * center.Z)
            Return New Matrix3d(New Double() {R00, R01, R02, Tx, R10, R11, R12, Ty, R20, R21, R22, Tz, 0, 0, 0, 1})
        End Function

        ''' <summary>
        ''' The matrix that takes the coordinate system (fromOrigin, fromX, fromY, fromZ) onto
        ''' (toOrigin, toX, toY, toZ).
        ''' </summary>
        Public Shared Function AlignCoordinateSystem(fromOrigin As Point3d, fromXAxis As Vector3d, fromYAxis As Vector3d, fromZAxis As Vector3d,
                                                     toOrigin As Point3d, toXAxis As Vector3d, toYAxis As Vector3d, toZAxis As Vector3d) As Matrix3d
            Dim FrmMtx As Matrix3d = FromAxes(fromOrigin, fromXAxis, fromYAxis, fromZAxis)
            Dim ToMtx As Matrix3d = FromAxes(toOrigin, toXAxis, toYAxis, toZAxis)
            Return ToMtx * FrmMtx.Inverse()
        End Function

        ''' <summary>Plane coordinates to world: the plane's X axis, Y axis, normal and origin as columns.</summary>
        Public Shared Function PlaneToWorld(pln As Plane) As Matrix3d
            Dim Cs As CoordinateSystem3d = pln.GetCoordinateSystem()
            Return FromAxes(Cs.Origin, Cs.Xaxis, Cs.Yaxis, Cs.Zaxis)
        End Function

        ''' <summary>
        ''' Object coordinates to world for the normal: the axes of the arbitrary axis algorithm,
        ''' with the origin at the world origin.
        ''' </summary>
        Public Shared Function PlaneToWorld(normal As Vector3d) As Matrix3d
            Return PlaneToWorld(New Plane(Point3d.Origin, normal))
        End Function

        Public Shared Function WorldToPlane(pln As Plane) As Matrix3d
            Return PlaneToWorld(pln).Inverse()
        End Function

        Public Shared Function WorldToPlane(normal As Vector3d) As Matrix3d
            Return PlaneToWorld(normal).Inverse()
        End Function

        ''' <summary>The product leftSide * Me (Me is applied first).</summary>
        Public Function PreMultiplyBy(leftSide As Matrix3d) As Matrix3d
            Return leftSide * Me
        End Function

        ''' <summary>The product Me * rightSide (rightSide is applied first).</summary>
        Public Function PostMultiplyBy(rightSide As Matrix3d) As Matrix3d
            Return Me * rightSide
        End Function

        Public Shared Operator *(a As Matrix3d, b As Matrix3d) As Matrix3d
            Dim R(15) As Double
            For Row As Integer = 0 To 3
                For Col As Integer = 0 To 3
                    Dim Sum As Double = 0
                    For K As Integer = 0 To 3
                        Sum += a(Row, K) * b(K, Col)
                    Next
                    R(Row * 4 + Col) = Sum
                Next
            Next
            Return New Matrix3d(R)
        End Operator

        ''' <summary>The inverse, by Gauss-Jordan elimination with partial pivoting; a singular matrix throws.</summary>
        Public Function Inverse() As Matrix3d
            Dim A(3, 7) As Double
            For Row As Integer = 0 To 3
                For Col As Integer = 0 To 3
                    A(Row, Col) = Me(Row, Col)
                Next
                A(Row, Row + 4) = 1
            Next
            For Col As Integer = 0 To 3
                Dim Piv As Integer = Col
                For Row As Integer = Col + 1 To 3
                    If Math.Abs(A(Row, Col)) > Math.Abs(A(Piv, Col)) Then Piv = Row
                Next
                If Math.Abs(A(Piv, Col)) < 1.0E-300 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Matrix is singular")
                If Piv <> Col Then
                    For K As Integer = 0 To 7
                        Dim Tmp As Double = A(Col, K) : A(Col, K) = A(Piv, K) : A(Piv, K) = Tmp
                    Next
                End If
                Dim Div As Double = A(Col, Col)
                For K As Integer = 0 To 7
                    A(Col, K) /= Div
                Next
                For Row As Integer = 0 To 3
                    If Row <> Col AndAlso A(Row, Col) <> 0 Then
                        Dim F As Double = A(Row, Col)
                        For K As Integer = 0 To 7
                            A(Row, K) -= F * A(Col, K)
                        Next
                    End If
                Next
            Next
            Dim R(15) As Double
            For Row As Integer = 0 To 3
                For Col As Integer = 0 To 3
                    R(Row * 4 + Col) = A(Row, Col + 4)
                Next
            Next
            Return New Matrix3d(R)
        End Function

        ''' <summary>The coordinate system the matrix takes the world one to: its columns.</summary>
        Public ReadOnly Property CoordinateSystem3d As CoordinateSystem3d
            Get
                Return New CoordinateSystem3d(New Point3d(Me(0, 3), Me(1, 3), Me(2, 3)),
                                              New Vector3d(Me(0, 0), Me(1, 0), Me(2, 0)),
                                              New Vector3d(Me(0, 1), Me(1, 1), Me(2, 1)),
                                              New Vector3d(Me(0, 2), Me(1, 2), Me(2, 2)))
            End Get
        End Property

        Public Function IsEqualTo(other As Matrix3d) As Boolean
            For I As Integer = 0 To 15
                If Math.Abs(Me(I \ 4, I Mod 4) - other(I \ 4, I Mod 4)) > Tolerance.Global.EqualVector Then Return False
            Next
            Return True
        End Function

        Public Shared Operator =(a As Matrix3d, b As Matrix3d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Matrix3d, b As Matrix3d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Matrix3d AndAlso IsEqualTo(DirectCast(obj, Matrix3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me(0, 0).GetHashCode() Xor Me(1, 1).GetHashCode() Xor Me(0, 3).GetHashCode()
        End Function
    End Structure

    ''' <summary>Scale factors along X, Y and Z (block references).</summary>
    Partial Public Structure Scale3d
        Private ReadOnly SclX As Double
        Private ReadOnly SclY As Double
        Private ReadOnly SclZ As Double

        Public Sub New(factor As Double)
            SclX = factor : SclY = factor : SclZ = factor
        End Sub

        Public Sub New(x As Double, y As Double, z As Double)
            SclX = x : SclY = y : SclZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return SclX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return SclY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return SclZ
            End Get
        End Property

        Public Overrides Function ToString() As String
            Dim Ic As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Return "(" & X.ToString(Ic) & "," & Y.ToString(Ic) & "," & Z.ToString(Ic) & ")"
        End Function
    End Structure

    ''' <summary>An origin and three axes; built from an origin and two axes, Zaxis is the unit vector of Xaxis x Yaxis.</summary>
    Partial Public Structure CoordinateSystem3d
        Private ReadOnly CsOrg As Point3d
        Private ReadOnly CsX As Vector3d
        Private ReadOnly CsY As Vector3d
        Private ReadOnly CsZ As Vector3d

        Public Sub New(origin As Point3d, xAxis As Vector3d, yAxis As Vector3d)
            Me.New(origin, xAxis, yAxis, xAxis.CrossProduct(yAxis).GetNormal())
        End Sub

        Friend Sub New(origin As Point3d, xAxis As Vector3d, yAxis As Vector3d, zAxis As Vector3d)
            CsOrg = origin : CsX = xAxis : CsY = yAxis : CsZ = zAxis
        End Sub

        Public ReadOnly Property Origin As Point3d
            Get
                Return CsOrg
            End Get
        End Property

        Public ReadOnly Property Xaxis As Vector3d
            Get
                Return CsX
            End Get
        End Property

        Public ReadOnly Property Yaxis As Vector3d
            Get
                Return CsY
            End Get
        End Property

        Public ReadOnly Property Zaxis As Vector3d
            Get
                Return CsZ
            End Get
        End Property
    End Structure

End Namespace
