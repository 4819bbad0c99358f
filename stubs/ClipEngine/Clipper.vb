' Replacement for ClipEngine (not the real library): the Clipper 1 style polygon clipping API,
' handing the clipping on to the Clipper2 package.
Imports Clipper2Lib

Namespace ClipEngine

  ''' <summary>A point of integer coordinates.</summary>
  Public Structure IntPoint
    Public X As Long
    Public Y As Long

    Public Sub New(ByVal X As Long, ByVal Y As Long)
      Me.X = X
      Me.Y = Y
    End Sub
  End Structure

  ''' <summary>Role of a path: subject or clip.</summary>
  Public Enum PolyType
    ptSubject = 0
    ptClip = 1
  End Enum

  ''' <summary>The boolean operation Execute performs.</summary>
  Public Enum ClipType
    ctIntersection = 0
    ctUnion = 1
    ctDifference = 2
    ctXor = 3
  End Enum

  ''' <summary>Which regions of the paths count as inside.</summary>
  Public Enum PolyFillType
    pftEvenOdd = 0
    pftNonZero = 1
    pftPositive = 2
    pftNegative = 3
  End Enum

  ''' <summary>
  ''' Collects subject and clip paths and computes their union, intersection, difference or
  ''' exclusive or. InitOptions: 1 reverses the orientation of the result, 4 keeps collinear
  ''' vertices (both off by default, as in Clipper 1).
  ''' </summary>
  Public Class Clipper
    Private ReadOnly _ClpObj As New Clipper64

    Public Sub New(Optional ByVal InitOptions As Integer = 0)
      _ClpObj.ReverseSolution = (InitOptions And 1) <> 0
      _ClpObj.PreserveCollinear = (InitOptions And 4) <> 0
    End Sub

    ''' <summary>Adds one path; False when it has too few points to bound an area (or a line).</summary>
    Public Function AddPath(ByVal pg As List(Of IntPoint), ByVal polyType As PolyType, ByVal Closed As Boolean) As Boolean
      If pg Is Nothing OrElse pg.Count < If(Closed, 3, 2) Then Return False
      Dim PthObj As New Path64(pg.Count)
      For Each PntObj As IntPoint In pg
        PthObj.Add(New Point64(PntObj.X, PntObj.Y))
      Next
      If Not Closed Then
        _ClpObj.AddOpenSubject(PthObj)
      ElseIf polyType = PolyType.ptSubject Then
        _ClpObj.AddSubject(PthObj)
      Else
        _ClpObj.AddClip(PthObj)
      End If
      Return True
    End Function

    ''' <summary>
    ''' Performs the operation on the paths added so far and puts the closed result paths in
    ''' solution (cleared first). Outer paths come back counter-clockwise (positive area), holes
    ''' clockwise.
    ''' </summary>
    Public Function Execute(ByVal clipType As ClipType, ByVal solution As List(Of List(Of IntPoint)),
                            Optional ByVal FillType As PolyFillType = PolyFillType.pftEvenOdd) As Boolean
      solution.Clear()
      Dim ResPth As New Paths64
      Dim ClpTyp As Clipper2Lib.ClipType
      Select Case clipType
        Case ClipType.ctIntersection : ClpTyp = Clipper2Lib.ClipType.Intersection
        Case ClipType.ctUnion : ClpTyp = Clipper2Lib.ClipType.Union
        Case ClipType.ctDifference : ClpTyp = Clipper2Lib.ClipType.Difference
        Case Else : ClpTyp = Clipper2Lib.ClipType.Xor
      End Select
      Dim FilRul As FillRule
      Select Case FillType
        Case PolyFillType.pftEvenOdd : FilRul = FillRule.EvenOdd
        Case PolyFillType.pftNonZero : FilRul = FillRule.NonZero
        Case PolyFillType.pftPositive : FilRul = FillRule.Positive
        Case Else : FilRul = FillRule.Negative
      End Select
      If Not _ClpObj.Execute(ClpTyp, FilRul, ResPth) Then Return False
      For Each PthObj As Path64 In ResPth
        Dim PntLst As New List(Of IntPoint)(PthObj.Count)
        For Each PntObj As Point64 In PthObj
          PntLst.Add(New IntPoint(PntObj.X, PntObj.Y))
        Next
        solution.Add(PntLst)
      Next
      Return True
    End Function
  End Class

End Namespace
