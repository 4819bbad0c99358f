' Fits a linear 3D transformation between two coordinate systems from three matched point pairs,
' then applies it to single points or lists of points. The caller sets the three A-system and
' three B-system points, calls Interpolate with a model type, and then calls Transform.
' Interpolate writes the translation, rotation and scale fields, and records the type that
' Transform uses to pick its matching formula. Each model becomes nine linear equations (X, Y and
' Z for each pair) in an augmented matrix, solved by SolveLinearSystem with Gauss-Jordan
' elimination and partial pivoting. Rotations enter only as first-order terms, the off-diagonal
' entries of a small-angle rotation matrix.
Imports System.Math
Imports Teigha.Geometry

Public Class CoordTransform
    ''' <summary>
    ''' Pairs are matched by position: the first A point is meant to land on the first B point, and
    ''' so on. Points that are never set stay at the origin.
    ''' </summary>
    Private _Point1A As New Point3d
    Public Property FirstPointSystemA() As Point3d
        Get
            Return _Point1A
        End Get
        Set(ByVal value As Point3d)
            _Point1A = value
        End Set
    End Property
    Private _Point2A As New Point3d
    Public Property SecondPointSystemA() As Point3d
        Get
            Return _Point2A
        End Get
        Set(ByVal value As Point3d)
            _Point2A = value
        End Set
    End Property
    Private _Point3A As New Point3d
    Public Property ThirdPointSystemA() As Point3d
        Get
            Return _Point3A
        End Get
        Set(ByVal value As Point3d)
            _Point3A = value
        End Set
    End Property

    ''' <summary>
    ''' B points are the targets. In types 1 and 2 their coordinates are the right-hand sides of the
    ''' equations; in type 3 the right-hand side is B minus A.
    ''' </summary>
    Private _Point1B As New Point3d
    Public Property FirstPointSystemB() As Point3d
        Get
            Return _Point1B
        End Get
        Set(ByVal value As Point3d)
            _Point1B = value
        End Set
    End Property
    Private _Point2B As New Point3d
    Public Property SecondPointSystemB() As Point3d
        Get
            Return _Point2B
        End Get
        Set(ByVal value As Point3d)
            _Point2B = value
        End Set
    End Property
    Private _Point3B As New Point3d
    Public Property ThirdPointSystemB() As Point3d
        Get
            Return _Point3B
        End Get
        Set(ByVal value As Point3d)
            _Point3B = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by Interpolate and read by Transform to choose a formula. It is 0 until Interpolate
    ''' runs, and for any value other than 1, 2 or 3 Transform returns the origin.
    ''' </summary>
    Private _TrnTyp As Int32
    ''' <summary>
    ''' Builds the equation matrix for the chosen model from the six stored points, solves it, and
    ''' overwrites the result fields. A type other than 1 to 3 still replaces _TrnTyp but solves
    ''' nothing, leaving the old results in place.
    ''' </summary>
    Public Sub Interpolate(ByVal TrnTyp As Int32)
        _TrnTyp = TrnTyp
        Select Case TrnTyp
            Case 1 'Scaling along X, Y, Z; Translation along X, Y, Z; Rotation about X, Y, Z
                ' Columns 0-2 are translations, 3-5 rotations about X, Y and Z, 6-8 the full
                ' multipliers for X, Y and Z, and column 12, the last, is the B coordinate the
                ' solver treats as the right-hand side.
                Dim EquationMatrix(8, 12) As Double

                ' Row reads Tx + Ry*z - Rz*y + Mx*x = Bx for the first A point, which is the OutX
                ' line of Transform type 1 with Mx = 1 + ScaleX.
                EquationMatrix(0, 0) = 1
                EquationMatrix(0, 4) = _Point1A.Z
                EquationMatrix(0, 5) = -_Point1A.Y
                EquationMatrix(0, 6) = _Point1A.X
                EquationMatrix(0, 12) = _Point1B.X

                ' Y equation: Ty - Rx*z + Rz*x + My*y = By.
                EquationMatrix(1, 1) = 1
                EquationMatrix(1, 3) = -_Point1A.Z
                EquationMatrix(1, 5) = _Point1A.X
                EquationMatrix(1, 7) = _Point1A.Y
                EquationMatrix(1, 12) = _Point1B.Y

                ' Z equation: Tz + Rx*y - Ry*x + Mz*z = Bz.
                EquationMatrix(2, 2) = 1
                EquationMatrix(2, 3) = _Point1A.Y
                EquationMatrix(2, 4) = -_Point1A.X
                EquationMatrix(2, 8) = _Point1A.Z
                EquationMatrix(2, 12) = _Point1B.Z

                ' Rows 3-5 repeat the three equations for the second pair and rows 6-8 for the
                ' third.
                EquationMatrix(3, 0) = 1
                EquationMatrix(3, 4) = _Point2A.Z
                EquationMatrix(3, 5) = -_Point2A.Y
                EquationMatrix(3, 6) = _Point2A.X
                EquationMatrix(3, 12) = _Point2B.X

                EquationMatrix(4, 1) = 1
                EquationMatrix(4, 3) = -_Point2A.Z
                EquationMatrix(4, 5) = _Point2A.X
                EquationMatrix(4, 7) = _Point2A.Y
                EquationMatrix(4, 12) = _Point2B.Y

                EquationMatrix(5, 2) = 1
                EquationMatrix(5, 3) = _Point2A.Y
                EquationMatrix(5, 4) = -_Point2A.X
                EquationMatrix(5, 8) = _Point2A.Z
                EquationMatrix(5, 12) = _Point2B.Z

                EquationMatrix(6, 0) = 1
                EquationMatrix(6, 4) = _Point3A.Z
                EquationMatrix(6, 5) = -_Point3A.Y
                EquationMatrix(6, 6) = _Point3A.X
                EquationMatrix(6, 12) = _Point3B.X

                EquationMatrix(7, 1) = 1
                EquationMatrix(7, 3) = -_Point3A.Z
                EquationMatrix(7, 5) = _Point3A.X
                EquationMatrix(7, 7) = _Point3A.Y
                EquationMatrix(7, 12) = _Point3B.Y

                EquationMatrix(8, 2) = 1
                EquationMatrix(8, 3) = _Point3A.Y
                EquationMatrix(8, 4) = -_Point3A.X
                EquationMatrix(8, 8) = _Point3A.Z
                EquationMatrix(8, 12) = _Point3B.Z

                ' Nine equations in nine unknowns, so the result is unique when the A points give
                ' a nonsingular matrix. Output positions follow the column order above.
                Dim TransOut() As Double = SolveLinearSystem(EquationMatrix)
                _TrnValX = TransOut(0)
                _TrnValY = TransOut(1)
                _TrnValZ = TransOut(2)

                _RotAngX = TransOut(3)
                _RotAngY = TransOut(4)
                _RotAngZ = TransOut(5)

                ' Stored as multiplier minus one: a solved multiplier of 1.002 is kept as 0.002,
                ' and Transform adds the 1 back.
                _SclFacX = TransOut(6) - 1.0
                _SclFacY = TransOut(7) - 1.0
                _SclFacZ = TransOut(8) - 1.0
            Case 2 'Scaling; Translation along X, Y, Z; Rotation about X, Y, Z
                ' One shared multiplier in column 6 appears in every row, with the right-hand side
                ' in column 10. That leaves seven unknowns for nine equations. Rows left without a
                ' pivot are skipped in back substitution, so the result satisfies the seven pivot
                ' rows exactly rather than fitting all nine.
                Dim EquationMatrix(8, 10) As Double

                EquationMatrix(0, 0) = 1
                EquationMatrix(0, 4) = _Point1A.Z
                EquationMatrix(0, 5) = -_Point1A.Y
                EquationMatrix(0, 6) = _Point1A.X
                EquationMatrix(0, 10) = _Point1B.X

                EquationMatrix(1, 1) = 1
                EquationMatrix(1, 3) = -_Point1A.Z
                EquationMatrix(1, 5) = _Point1A.X
                EquationMatrix(1, 6) = _Point1A.Y
                EquationMatrix(1, 10) = _Point1B.Y

                EquationMatrix(2, 2) = 1
                EquationMatrix(2, 3) = _Point1A.Y
                EquationMatrix(2, 4) = -_Point1A.X
                EquationMatrix(2, 6) = _Point1A.Z
                EquationMatrix(2, 10) = _Point1B.Z

                EquationMatrix(3, 0) = 1
                EquationMatrix(3, 4) = _Point2A.Z
                EquationMatrix(3, 5) = -_Point2A.Y
                EquationMatrix(3, 6) = _Point2A.X
                EquationMatrix(3, 10) = _Point2B.X

                EquationMatrix(4, 1) = 1
                EquationMatrix(4, 3) = -_Point2A.Z
                EquationMatrix(4, 5) = _Point2A.X
                EquationMatrix(4, 6) = _Point2A.Y
                EquationMatrix(4, 10) = _Point2B.Y

                EquationMatrix(5, 2) = 1
                EquationMatrix(5, 3) = _Point2A.Y
                EquationMatrix(5, 4) = -_Point2A.X
                EquationMatrix(5, 6) = _Point2A.Z
                EquationMatrix(5, 10) = _Point2B.Z

                EquationMatrix(6, 0) = 1
                EquationMatrix(6, 4) = _Point3A.Z
                EquationMatrix(6, 5) = -_Point3A.Y
                EquationMatrix(6, 6) = _Point3A.X
                EquationMatrix(6, 10) = _Point3B.X

                EquationMatrix(7, 1) = 1
                EquationMatrix(7, 3) = -_Point3A.Z
                EquationMatrix(7, 5) = _Point3A.X
                EquationMatrix(7, 6) = _Point3A.Y
                EquationMatrix(7, 10) = _Point3B.Y

                EquationMatrix(8, 2) = 1
                EquationMatrix(8, 3) = _Point3A.Y
                EquationMatrix(8, 4) = -_Point3A.X
                EquationMatrix(8, 6) = _Point3A.Z
                EquationMatrix(8, 10) = _Point3B.Z

                Dim TransOut() As Double = SolveLinearSystem(EquationMatrix)
                _TrnValX = TransOut(0)
                _TrnValY = TransOut(1)
                _TrnValZ = TransOut(2)

                _RotAngX = TransOut(3)
                _RotAngY = TransOut(4)
                _RotAngZ = TransOut(5)

                ' Transform type 2 reads _SclFacA, not ScaleX/Y/Z. The three copies are for
                ' reading only; changing them afterwards does not alter type 2 output.
                _SclFacA = TransOut(6) - 1
                _SclFacX = _SclFacA
                _SclFacY = _SclFacA
                _SclFacZ = _SclFacA

            Case 3 'Translation along X, Y, Z; Rotation about X, Y, Z
                ' No scale unknown here. The unit multiplier is moved to the right-hand side as B
                ' minus A in column 9, leaving six unknowns for nine equations.
                Dim EquationMatrix(8, 9) As Double

                EquationMatrix(0, 0) = 1
                EquationMatrix(0, 4) = _Point1A.Z
                EquationMatrix(0, 5) = -_Point1A.Y

                ' Example: A points (0,0,0), (1,0,0), (0,1,0) shifted to B by (5,0,0) give
                ' right-hand sides 5 in every X row and 0 elsewhere. That solves to Tx = 5 with
                ' all rotations 0.
                EquationMatrix(0, 9) = _Point1B.X - _Point1A.X

                EquationMatrix(1, 1) = 1
                EquationMatrix(1, 3) = -_Point1A.Z
                EquationMatrix(1, 5) = _Point1A.X

                EquationMatrix(1, 9) = _Point1B.Y - _Point1A.Y

                EquationMatrix(2, 2) = 1
                EquationMatrix(2, 3) = _Point1A.Y
                EquationMatrix(2, 4) = -_Point1A.X

                EquationMatrix(2, 9) = _Point1B.Z - _Point1A.Z

                EquationMatrix(3, 0) = 1
                EquationMatrix(3, 4) = _Point2A.Z
                EquationMatrix(3, 5) = -_Point2A.Y

                EquationMatrix(3, 9) = _Point2B.X - _Point2A.X

                EquationMatrix(4, 1) = 1
                EquationMatrix(4, 3) = -_Point2A.Z
                EquationMatrix(4, 5) = _Point2A.X

                EquationMatrix(4, 9) = _Point2B.Y - _Point2A.Y

                EquationMatrix(5, 2) = 1
                EquationMatrix(5, 3) = _Point2A.Y
                EquationMatrix(5, 4) = -_Point2A.X

                EquationMatrix(5, 9) = _Point2B.Z - _Point2A.Z

                EquationMatrix(6, 0) = 1
                EquationMatrix(6, 4) = _Point3A.Z
                EquationMatrix(6, 5) = -_Point3A.Y

                EquationMatrix(6, 9) = _Point3B.X - _Point3A.X

                EquationMatrix(7, 1) = 1
                EquationMatrix(7, 3) = -_Point3A.Z
                EquationMatrix(7, 5) = _Point3A.X

                EquationMatrix(7, 9) = _Point3B.Y - _Point3A.Y

                EquationMatrix(8, 2) = 1
                EquationMatrix(8, 3) = _Point3A.Y
                EquationMatrix(8, 4) = -_Point3A.X

                EquationMatrix(8, 9) = _Point3B.Z - _Point3A.Z

                Dim TransOut() As Double = SolveLinearSystem(EquationMatrix)
                ' Transform type 3 does not read the scale fields. Unlike types 1 and 2, the value
                ' here is not multiplier minus one.
                _SclFacX = 1
                _SclFacY = 1
                _SclFacZ = 1

                _TrnValX = TransOut(0)
                _TrnValY = TransOut(1)
                _TrnValZ = TransOut(2)

                _RotAngX = TransOut(3)
                _RotAngY = TransOut(4)
                _RotAngZ = TransOut(5)
        End Select
    End Sub
    ''' <summary>
    ''' Coefficients of the linear small-angle form, written by Interpolate and read by Transform.
    ''' Setting them by hand changes Transform output for the current type.
    ''' </summary>
    Private _RotAngX As Double
    Public Property RotationX() As Double
        Get
            Return _RotAngX
        End Get
        Set(ByVal value As Double)
            _RotAngX = value
        End Set
    End Property
    Private _RotAngY As Double
    Public Property RotationY() As Double
        Get
            Return _RotAngY
        End Get
        Set(ByVal value As Double)
            _RotAngY = value
        End Set
    End Property
    Private _RotAngZ As Double
    Public Property RotationZ() As Double
        Get
            Return _RotAngZ
        End Get
        Set(ByVal value As Double)
            _RotAngZ = value
        End Set
    End Property


    ''' <summary>
    ''' Shared multiplier minus one, written only by type 2.
    ''' </summary>
    Private _SclFacA As Double
    Private _SclFacX As Double
    Public Property ScaleX() As Double
        Get
            Return _SclFacX
        End Get
        Set(ByVal value As Double)
            _SclFacX = value
        End Set
    End Property
    Private _SclFacY As Double
    Public Property ScaleY() As Double
        Get
            Return _SclFacY
        End Get
        Set(ByVal value As Double)
            _SclFacY = value
        End Set
    End Property
    Private _SclFacZ As Double
    Public Property ScaleZ() As Double
        Get
            Return _SclFacZ
        End Get
        Set(ByVal value As Double)
            _SclFacZ = value
        End Set
    End Property
    ''' <summary>
    ''' Working state of the most recent solve, overwritten by each call to SolveLinearSystem.
    ''' </summary>
    Private _NumRow As Int32
    Private _NumCol As Int32
    Private _MatDat(,) As Double
    ''' <summary>
    ''' Expects an augmented matrix whose last column is the right-hand side. Returns one value per
    ''' row, read from that column after elimination. The caller's array is copied into _MatDat
    ''' first, so it is not modified.
    ''' </summary>
    Private Function SolveLinearSystem(ByVal UseMat(,) As Double) As Double()
        _NumRow = UseMat.GetLength(0)
        _NumCol = UseMat.GetLength(1)

        ReDim _MatDat(UseMat.GetLength(0) - 1, UseMat.GetLength(1) - 1)

        For Cntr_1 As Int32 = 0 To UseMat.GetLength(0) - 1
            For Cntr_2 As Int32 = 0 To UseMat.GetLength(1) - 1
                _MatDat(Cntr_1, Cntr_2) = UseMat(Cntr_1, Cntr_2)
            Next
        Next
        Dim UseRow As Int32 = 0
        Dim FctDiv As Double = 0.0
        'From top left hand corner down to the bottom right hand corner
        For Cntr_1 As Int32 = 0 To (_NumRow - 1) - 1
            'Find largest value
            Dim PvtLII As Int32 = Cntr_1
            ' Partial pivoting picks the largest absolute value at or below the diagonal in this
            ' column. This avoids dividing by a near-zero entry when a larger one is available.
            ' Cntr_1 serves as both the pivot row and the pivot column.
            Dim PvtLMV As Double = Abs(_MatDat(Cntr_1, Cntr_1))
            For Cntr_2 As Int32 = Cntr_1 + 1 To _NumRow - 1
                If Abs(_MatDat(Cntr_2, Cntr_1)) > PvtLMV Then
                    PvtLMV = Abs(_MatDat(Cntr_2, Cntr_1))
                    PvtLII = Cntr_2
                End If
            Next
            UseRow = PvtLII
            'Swap the rows
            If UseRow <> Cntr_1 Then
                Dim TmpVal As Double = 0.0
                For Cntr_2 As Int32 = 0 To _NumCol - 1
                    TmpVal = _MatDat(Cntr_1, Cntr_2)
                    _MatDat(Cntr_1, Cntr_2) = _MatDat(UseRow, Cntr_2)
                    _MatDat(UseRow, Cntr_2) = TmpVal
                Next
            End If
            'if value on pivot is 0.0 then all values bellow are 0.0 (already done)
            If Abs(_MatDat(Cntr_1, Cntr_1)) > _PrcVal Then
                'For all rows below the Pivot
                For Cntr_2 As Int32 = (Cntr_1 + 1) To _NumRow - 1
                    'if value in column is 0, then skip
                    If Abs(_MatDat(Cntr_2, Cntr_1)) > _PrcVal Then
                        ' The column-Cntr_1 entry is set to exactly zero below instead of being
                        ' computed, so the update starts one column to the right.
                        FctDiv = _MatDat(Cntr_2, Cntr_1) / _MatDat(Cntr_1, Cntr_1)
                        For Cntr_3 As Int32 = (Cntr_1 + 1) To _NumCol - 1
                            _MatDat(Cntr_2, Cntr_3) -= FctDiv * _MatDat(Cntr_1, Cntr_3)
                        Next
                    End If
                    _MatDat(Cntr_2, Cntr_1) = 0.0
                Next
            Else
                ' Because the pivot is the largest in its column, every entry below is also within
                ' _PrcVal. The column is left without a pivot and no error is raised; that
                ' position of the output then holds a leftover value rather than a solved one.
                _MatDat(Cntr_1, Cntr_1) = 0.0
            End If
        Next
        'From bottom right hand corner up to the top left hand corner
        For Cntr_1 As Int32 = _NumRow - 1 To 1 Step -1
            'if value on pivot is 0.0 then all values above are 0.0 (already done)
            If Abs(_MatDat(Cntr_1, Cntr_1)) > _PrcVal Then
                'For all rows above the Pivot
                For Cntr_2 As Int32 = (Cntr_1 - 1) To 0 Step -1
                    'if value in column is 0, then skip
                    If Abs(_MatDat(Cntr_2, Cntr_1)) > _PrcVal Then
                        ' Clears entries above each pivot, bottom to top. Row Cntr_1 already has
                        ' zeros in the pivot columns to its right, so this mostly moves the
                        ' right-hand side.
                        FctDiv = _MatDat(Cntr_2, Cntr_1) / _MatDat(Cntr_1, Cntr_1)
                        For Cntr_3 As Int32 = (Cntr_1 + 1) To _NumCol - 1
                            _MatDat(Cntr_2, Cntr_3) -= FctDiv * _MatDat(Cntr_1, Cntr_3)
                        Next
                    End If
                    _MatDat(Cntr_2, Cntr_1) = 0.0
                Next
            End If
        Next

        ' Dividing each pivot row by its pivot turns the right-hand column into the unknown's
        ' value. Rows without a pivot keep their raw values.
        For Cntr_1 As Int32 = 0 To _NumRow - 1
            'Transform the matrix so that the leading diagonal is 1
            If Abs(_MatDat(Cntr_1, Cntr_1)) > _PrcVal Then
                For Cntr_2 As Int32 = Cntr_1 + 1 To _NumCol - 1
                    _MatDat(Cntr_1, Cntr_2) /= _MatDat(Cntr_1, Cntr_1)
                Next
                _MatDat(Cntr_1, Cntr_1) = 1.0
            End If
        Next
        'Clean up and return the solution
        Dim OutVal(_NumRow - 1) As Double
        For Cntr_1 As Int32 = 0 To _NumRow - 1
            ' Row i of the last column is the value of unknown i when row i holds a pivot.
            OutVal(Cntr_1) = _MatDat(Cntr_1, _NumCol - 1)
        Next
        Return OutVal
    End Function
    ''' <summary>
    ''' Absolute threshold for treating a pivot or entry as zero; it does not scale with the size of
    ''' the coordinates.
    ''' </summary>
    Private Const _PrcVal As Double = 0.00000001
    ''' <summary>
    ''' Applies the fitted linear form for the type chosen by the last Interpolate call. With no
    ''' valid type, all outputs stay 0.
    ''' </summary>
    Public Function Transform(ByVal ChkPnt As Point3d) As Point3d
        Dim OutX As Double = 0.0
        Dim OutY As Double = 0.0
        Dim OutZ As Double = 0.0
        Select Case _TrnTyp
            Case 1
                ' Type 1: each axis has its own multiplier, 1 plus the stored scale.
                OutX = _TrnValX + (1.0 + _SclFacX) * ChkPnt.X - _RotAngZ * ChkPnt.Y + _RotAngY * ChkPnt.Z
                OutY = _TrnValY + _RotAngZ * ChkPnt.X + (1.0 + _SclFacY) * ChkPnt.Y - _RotAngX * ChkPnt.Z
                OutZ = _TrnValZ - _RotAngY * ChkPnt.X + _RotAngX * ChkPnt.Y + (1.0 + _SclFacZ) * ChkPnt.Z
            Case 2
                ' Type 2: one multiplier, 1 + _SclFacA, on all three axes.
                OutX = _TrnValX + (1.0 + _SclFacA) * ChkPnt.X - _RotAngZ * ChkPnt.Y + _RotAngY * ChkPnt.Z
                OutY = _TrnValY + _RotAngZ * ChkPnt.X + (1.0 + _SclFacA) * ChkPnt.Y - _RotAngX * ChkPnt.Z
                OutZ = _TrnValZ - _RotAngY * ChkPnt.X + _RotAngX * ChkPnt.Y + (1.0 + _SclFacA) * ChkPnt.Z
            Case 3
                ' Type 3: unit multiplier. With Tx = 5 and zero rotations, the point (2,3,0) maps
                ' to (7,3,0).
                OutX = _TrnValX + ChkPnt.X - _RotAngZ * ChkPnt.Y + _RotAngY * ChkPnt.Z
                OutY = _TrnValY + _RotAngZ * ChkPnt.X + ChkPnt.Y - _RotAngX * ChkPnt.Z
                OutZ = _TrnValZ - _RotAngY * ChkPnt.X + _RotAngX * ChkPnt.Y + ChkPnt.Z
        End Select
        Return New Point3d(OutX, OutY, OutZ)
    End Function
    ''' <summary>
    ''' Replaces each element with its transformed point in place, so the list keeps its order and
    ''' length. An empty list is left unchanged.
    ''' </summary>
    Public Sub Transform(ByRef PntLst As List(Of Point3d))
        For Cntr_1 As Int32 = 0 To PntLst.Count - 1
            PntLst(Cntr_1) = Transform(PntLst(Cntr_1))
        Next
    End Sub
    ''' <summary>
    ''' Translations are the constant terms of the fitted equations, in B-system units.
    ''' </summary>
    Private _TrnValX As Double
    Public Property TranslationX() As Double
        Get
            Return _TrnValX
        End Get
        Set(ByVal value As Double)
            _TrnValX = value
        End Set
    End Property
    Private _TrnValY As Double
    Public Property TranslationY() As Double
        Get
            Return _TrnValY
        End Get
        Set(ByVal value As Double)
            _TrnValY = value
        End Set
    End Property
    Private _TrnValZ As Double
    Public Property TranslationZ() As Double
        Get
            Return _TrnValZ
        End Get
        Set(ByVal value As Double)
            _TrnValZ = value
        End Set
    End Property

    ''' <summary>
    ''' Its signature matches the list overload of Transform, so that method can be passed where a
    ''' ProjTran is expected.
    ''' </summary>
    Public Delegate Sub ProjTran(ByRef PntLst As List(Of Point3d))
End Class
