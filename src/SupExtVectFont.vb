' Converts a string into a list of Teigha polylines that draw it in a built-in stroke font, so
' text can be placed as plain geometry. GetFont fills FntDic once, mapping each character to
' stroke data in a cell 21 units high with the baseline at y = 0. FontPaths lays the glyphs out
' left to right in those units and turns each stroke into one open polyline. It then aligns,
' scales, width-adjusts and rotates all strokes about the base point, in that order.
Imports TorneTix.DotNetSupp.GenStrings
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Module SupExtVectFont

#Region "SupExtVectFont"
    ''' <summary>
    ''' Built once when the module is first used and shared by every FontPaths call; nothing writes
    ''' to it afterwards.
    ''' </summary>
    Private FntDic As Dictionary(Of String, String) = GetFont("SR21")

    ''' <summary>
    ''' AliPos picks the anchor on a 3x3 grid: 1-3 top, 4-6 middle, 7-9 baseline, each
    ''' left/center/right; any other value behaves like 7. RotAng is passed to Matrix3d.Rotation, so
    ''' it is in radians.
    ''' </summary>
    Public Function FontPaths(ByVal DrwStr As String, ByVal BasPnt As Point3d, ByVal OvrHgt As Double,
                              ByVal OvrWid As Double, ByVal RotAng As Double, Optional ByVal AliPos As Integer = 1) As List(Of Polyline)

        ' These are font units: 21 is the cap height, a space advances half of it (10.5), and the
        ' gap between glyphs is a quarter (5.25).
        Dim VecHgt As Double = 21
        Dim VecSpw As Double = VecHgt / 2
        Dim VecSLw As Double = VecHgt / 4
        Dim VecPlList As New List(Of Polyline)
        ' Each entry CharList returns is looked up as a whole dictionary key, and only an entry
        ' equal to a single space counts as a gap.
        Dim StrLiL As List(Of String) = CharList(DrwStr, False)
        ' VecBAX is the pen position where the next glyph starts, VecFWd the rightmost x reached
        ' so far across the whole string, and VecPoL the points of the stroke being built.
        Dim VecBAX As Double = 0
        Dim VecFWd As Double = 0
        Dim VecPoL As New List(Of Point2d)
        For Each ACar In StrLiL
            If ACar <> " " Then
                ' A character with no glyph is skipped entirely, without advancing the pen.
                If FntDic.ContainsKey(ACar) Then
                    Dim VecCWd As Double = 0
                    Dim VecCLS As List(Of String) = New List(Of String)(FntDic(ACar).Split(" "c))
                    For Each VecStr In VecCLS
                        ' A token other than "*" is an "x,y" point; only its first two
                        ' comma-separated parts are read, so a trailing comma is harmless.
                        If VecStr <> "*" Then
                            Dim VecSWt As List(Of String) = New List(Of String)(VecStr.Split(","c))
                            Dim VectxR1 As Double = CDbl(VecSWt(0))
                            Dim VectyR1 As Double = CDbl(VecSWt(1))
                            ' Only x is shifted by the pen position; y stays in font units, so
                            ' descenders keep their negative values.
                            Dim VecPnt2d As New Point2d(VectxR1 + VecBAX, VectyR1)
                            VecFWd = Math.Max(VecFWd, VecPnt2d.X)
                            ' VecCWd is measured in the glyph's own coordinates, so it is the
                            ' glyph's width from its left edge at 0.
                            VecCWd = Math.Max(VecCWd, VectxR1)
                            VecPoL.Add(VecPnt2d)
                        Else
                            ' A "*" ends the current stroke: the collected points become one open
                            ' polyline with zero bulge and width, and the buffer is cleared for
                            ' the next stroke.
                            Dim VecPln As New Polyline(VecPoL.Count)
                            For VecIntg As Integer = 0 To VecPoL.Count - 1
                                VecPln.AddVertexAt(VecIntg, VecPoL.Item(VecIntg), 0, 0, 0)
                            Next
                            VecPlList.Add(VecPln)
                            VecPoL.Clear()
                        End If
                    Next
                    ' Advances past the widest point plus the gap; for "A" (max x 16) the next
                    ' glyph starts 21.25 units further right.
                    VecBAX += VecCWd + VecSLw
                End If
            Else
                VecBAX += VecSpw
            End If
        Next

        Dim VecPDx As Double = 0
        Dim VecPDy As Double = 0
        ' The offsets are negative because they move the chosen anchor of the text block onto the
        ' base point, using the full laid-out width VecFWd and the 21-unit height.
        Select Case AliPos
            Case 1
                VecPDy -= VecHgt
            Case 2
                VecPDx -= VecFWd / 2
                VecPDy -= VecHgt
            Case 3
                VecPDx -= VecFWd
                VecPDy -= VecHgt
            Case 4
                VecPDy -= VecHgt / 2
            Case 5
                VecPDx -= VecFWd / 2
                VecPDy -= VecHgt / 2
            Case 6
                VecPDx -= VecFWd
                VecPDy -= VecHgt / 2
            ' Baseline-left needs no offset, since the layout already starts at x = 0 on y = 0.
            Case 7
            Case 8
                VecPDx -= VecFWd / 2
            Case 9
                VecPDx -= VecFWd
        End Select
        ' Scaling happens about the base point after the move, so the alignment offsets shrink
        ' with the text. Example: height 2.1 gives scale 0.1; with AliPos 1 and base (100,50),
        ' glyph point (14,21) moves to (114,50) and then scales to (101.4,50).
        Dim VecScl As Double = OvrHgt / VecHgt
        Dim VecTrl As New Vector3d(BasPnt.X + VecPDx, BasPnt.Y + VecPDy, BasPnt.Z)
        For Each VecPln In VecPlList
            VecPln.TransformBy(Matrix3d.Displacement(VecTrl))
            VecPln.TransformBy(Matrix3d.Scaling(VecScl, New Point3d(BasPnt.X, BasPnt.Y, BasPnt.Z)))
        Next
        ' A width of zero means keep the proportions given by the height alone.
        If OvrWid <> 0 Then
            ' The extents are the union of all strokes after scaling, so the width compared here
            ' is in drawing units.
            Dim VecExt As New Extents3d
            For Each VecPln In VecPlList
                VecExt.AddExtents(VecPln.GeometricExtents)
            Next
            Dim VecWSc As Double = 1
            ' A zero-width result, such as text made only of vertical strokes, falls back to the
            ' height ratio.
            If VecExt.Width > 0 Then
                VecWSc = OvrWid / VecExt.Width
            Else
                VecWSc = OvrHgt / VecExt.Height
            End If
            If VecWSc <> 1 Then
                For Each VecPln In VecPlList
                    ' Strokes are moved, not stretched: each stroke's left edge keeps its distance
                    ' from the overall left edge multiplied by the factor. Example: a stroke 4
                    ' units in with factor 1.5 ends 6 units in, shifted by 2, while its own shape
                    ' is unchanged.
                    Dim VecDis As Double = VecPln.GeometricExtents.MinPoint.X - VecExt.MinPoint.X
                    Dim VecCDs As Double = VecDis * VecWSc
                    Dim VecOff As New Vector3d(VecCDs - VecDis, 0, 0)
                    VecPln.TransformBy(Matrix3d.Displacement(VecOff))
                Next
            End If
        End If
        ' Rotation is last and about the base point around the Z axis, so the chosen anchor stays
        ' fixed while the text turns around it.
        If RotAng <> 0 Then
            Dim VecNAx As New Vector3d(0, 0, 1)
            For Each VecPln In VecPlList
                VecPln.TransformBy(Matrix3d.Rotation(RotAng, VecNAx, BasPnt))
            Next
        End If
        Return VecPlList
    End Function

    ''' <summary>
    ''' Each value is space-separated tokens: integer "x,y" points in font units, and "*" closing
    ''' the current stroke. Every glyph string ends with "*" so no points carry over into the next
    ''' character. Keys are case-sensitive, which is why upper- and lowercase letters have their own
    ''' entries.
    ''' </summary>
    Private Function GetFont(ByVal FntNam As String) As Dictionary(Of String, String)
        Dim NewDic As New Dictionary(Of String, String)
        Select Case FntNam

            Case "SR21"

                ' Coordinates run from -7 for descenders up to 25 for tall brackets and slashes,
                ' beyond the 21-unit height used for alignment.
                NewDic.Add("""", "0,21 0,14 * 8,21 8,14 *")
                NewDic.Add("°", "1,19 2,20 3,20 4,19 4,18 3,17 2,17 1,18 1,18 1,19 *")
                NewDic.Add("!", "1,21 1,7 * 1,2 0,1 1,0 2,1 1,2 *")
                NewDic.Add("#", "8,25 1,-7 * 14,25 7,-7 * 1,12 15,12 * 0,6 14,6 *")
                NewDic.Add("$", "0,3 2,1 5,0 5,-4 5,0 5,25 5,0 9,0 9,-4 9,25 9,0 12,1 14,3 14,6 13,8 12,9 10,10 4,12 2,13 0,15 0,18 2,20 5,21 9,21 12,20 14,18 *")
                NewDic.Add("%", "18,21 0,0 * 5,21 7,19 7,17 6,15 4,14 2,14 0,16 0,18 1,20 3,21 5,21 7,20 10,19 13,19 16,20 18,21 * 14,7 12,6 11,4 11,2 13,0 15,0 17,1 18,3 18,5 16,7 14,7 *")
                NewDic.Add("&", "20,12 20,13 19,14 18,14 17,13 16,11 14,6 12,3 10,1 8,0 4,0 2,1 1,2 0,4 0,6 1,8 2,9 9,13 10,14 11,16 11,18 10,20 8,21 6,20 5,18 5,16 6,13 8,10 13,3 15,1 17,0 19,0 20,1 20,2 *")
                NewDic.Add("'", "0,21 0,14 *")
                NewDic.Add("(", "7,25 5,23 3,20 1,16 0,11 0,7 1,2 3,-2 5,-5 7,-7 *")
                NewDic.Add(")", "0,25 2,23 4,20 6,16 7,11 7,7 6,2 4,-2 2,-5 0,-7 *")
                NewDic.Add("*", "5,15 5,3 * 0,12 10,6 * 10,12 0,6 *")
                NewDic.Add("+", "9,18 9,0 * 0,9 18,9 *")
                NewDic.Add(",", "2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *")
                NewDic.Add("-", "0,9 18,9 *")
                NewDic.Add(".", "1,2 0,1 1,0 2,1 1,2 *")
                NewDic.Add("/", "18,25 0,-7 *")
                NewDic.Add("0", "6,21 3,20 1,17 0,12 0,9 1,4 3,1 6,0 8,0 11,1 13,4 14,9 14,12 13,17 11,20 8,21 6,21 *")
                NewDic.Add("1", "0,17 2,18 5,21 5,0 *")
                NewDic.Add("2", "1,16 1,17 2,19 3,20 5,21 9,21 11,20 12,19 13,17 13,15 12,13 10,10 0,0 14,0 *")
                NewDic.Add("3", "2,21 13,21 7,13 10,13 12,12 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *")
                NewDic.Add("4", "10,0 10,21 0,7 15,7 *")
                NewDic.Add("5", "12,21 2,21 1,12 2,13 5,14 8,14 11,13 13,11 14,8 14,6 13,3 11,1 8,0 5,0 2,1 1,2 0,4 *")
                NewDic.Add("6", "12,18 11,20 8,21 6,21 3,20 1,17 0,12 0,7 1,3 3,1 6,0 7,0 10,1 12,3 13,6 13,7 12,10 10,12 7,13 6,13 3,12 1,10 0,7 *")
                NewDic.Add("7", "0,21 14,21 4,0 *")
                NewDic.Add("8", "5,21 2,20 1,18 1,16 2,14 4,13 8,12 11,11 13,9 14,7 14,4 13,2 12,1 9,0 5,0 2,1 1,2 0,4 0,7 1,9 3,11 6,12 10,13 12,14 13,16 13,18 12,20 9,21 5,21 *")
                NewDic.Add("9", "13,14 12,11 10,9 7,8 6,8 3,9 1,11 0,14 0,15 1,18 3,20 6,21 7,21 10,20 12,18 13,14 13,9 12,4 10,1 7,0 5,0 2,1 1,3 *")
                NewDic.Add(":", "1,14 0,13 1,12 2,13 1,14 * 1,2 0,1 1,0 2,1 1,2 *")
                NewDic.Add(";", "1,14 0,13 1,12 2,13 1,14 * 2,1 1,0 0,1 1,2 2,1 2,-1 1,-3 0,-4 *")
                NewDic.Add("<", "16,18 0,9 16,0 *")
                NewDic.Add("=", "0,12 18,12 * 0,6 18,6 *")
                NewDic.Add(">", "0,18 16,9 0,0 *")
                NewDic.Add("?", "0,16 0,17 1,19 2,20 4,21 8,21 10,20 11,19 12,17 12,15 11,13 10,12 6,10 6,7 * 6,2 5,1 6,0 7,1 6,2 *")
                NewDic.Add("@", "14,8 13,6 11,5 8,5 6,6 5,8 5,11 6,14 7,15 9,16 12,16 14,15 15,13 15,10 14,8 14,6 16,5 18,5 20,7 21,10 21,12 20,15 19,17 17,19 15,20 12,21 9,21 6,20 4,19 2,17 1,15 0,12 0,9 1,6 2,4 4,2 6,1 9,0 12,0 15,1 17,2 18,3 *")
                NewDic.Add("A", "0,0 8,21 16,0 * 3,7 13,7 *")
                ' The glyph is a lowered "A" with a separate wavy stroke drawn above it.
                NewDic.Add("Ã", "0,0 8,17 16,0 * 4,8 12,8 * 3,19 5,21, 7,21, 9,19 11,19 13,21 *")
                NewDic.Add("B", "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 12,10 13,9 14,7 14,4 13,2 12,1 9,0 0,0 * 0,11 9,11 *")
                NewDic.Add("C", "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 *")
                NewDic.Add("D", "0,0 0,21 7,21 10,20 12,18 13,16 14,13 14,8 13,5 12,3 10,1 7,0 0,0 *")
                NewDic.Add("E", "13,0 0,0 0,21 13,21 * 0,11 8,11 *")
                NewDic.Add("F", "0,0 0,21 13,21 * 0,11 8,11 *")
                NewDic.Add("G", "15,16 14,18 12,20 10,21 6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 15,9 10,9 *")
                NewDic.Add("H", "0,21 0,0 * 14,21 14,0 * 0,11 14,11 *")
                NewDic.Add("I", "0,21 0,0 *")
                NewDic.Add("J", "10,21 10,5 9,2 8,1 6,0 4,0 2,1 1,2 0,5 0,7 *")
                NewDic.Add("K", "0,0 0,21 * 0,7 14,21 * 5,12 14,0 *")
                NewDic.Add("L", "0,21 0,0 12,0 *")
                NewDic.Add("M", "0,0 0,21 8,0 16,21 16,0 *")
                NewDic.Add("N", "0,0 0,21 14,0 14,21 *")
                NewDic.Add("O", "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 *")
                NewDic.Add("P", "0,0 0,21 9,21 12,20 13,19 14,17 14,14 13,12 12,11 9,10 0,10 *")
                NewDic.Add("Q", "6,21 4,20 2,18 1,16 0,13 0,8 1,5 2,3 4,1 6,0 10,0 12,1 14,3 15,5 16,8 16,13 15,16 14,18 12,20 10,21 6,21 * 9,4 15,-2 *")
                NewDic.Add("R", "0,0 0,21 9,21 12,20 13,19 14,17 14,15 13,13 12,12 9,11 0,11 * 7,11 14,0 *")
                NewDic.Add("S", "14,18 12,20 9,21 5,21 2,20 0,18 0,16 1,14 2,13 4,12 10,10 12,9 13,8 14,6 14,3 12,1 9,0 5,0 2,1 0,3 *")
                NewDic.Add("T", "7,21 7,0 * 0,21 14,21 *")
                NewDic.Add("U", "0,21 0,6 1,3 3,1 6,0 8,0 11,1 13,3 14,6 14,21 *")
                NewDic.Add("V", "0,21 8,0 16,21 *")
                NewDic.Add("W", "0,21 5,0 10,21 15,0 20,21 *")
                NewDic.Add("X", "0,21 14,0 * 14,21 0,0 *")
                NewDic.Add("Y", "0,21 8,11 8,0 * 16,21 8,11 *")
                NewDic.Add("Z", "0,21 14,21 0,0 14,0 *")
                NewDic.Add("[", "7,25 0,25 0,-7 7,-7 *")
                NewDic.Add("\", "0,23 18,3 *")
                NewDic.Add("]", "0,25 7,25 7,-7 0,-7 *")
                NewDic.Add("^", "0,10 7,21 14,10 *")
                NewDic.Add("_", "0,-2 21,-2 *")
                NewDic.Add("`", "0,6 0,8 1,11 3,12 5,12 7,11 11,8 13,7 15,7 17,8 18,10 * 0,8 1,10 3,11 5,11 7,10 11,7 13,6 15,6 17,7 18,10 18,12 *")
                NewDic.Add("a", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,14 12,0 *")
                NewDic.Add("b", "0,21 0,0 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *")
                NewDic.Add("c", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                NewDic.Add("d", "12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 12,21 12,0 *")
                NewDic.Add("e", "0,8 12,8 12,10 11,12 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                NewDic.Add("f", "8,21 6,21 4,20 3,17 3,0 * 0,14 7,14 *")
                NewDic.Add("g", "12,14 12,-2 11,-5 10,-6 8,-7 5,-7 3,-6 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                NewDic.Add("h", "0,21 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *")
                NewDic.Add("i", "0,21 1,20 2,21 1,22 0,21 * 1,14 1,0 *")
                NewDic.Add("j", "4,21 5,20 6,21 5,22 4,21 * 5,14 5,-3 4,-6 2,-7 0,-7 *")
                NewDic.Add("k", "0,21 0,0 * 10,14 0,4 * 4,8 11,0 *")
                NewDic.Add("l", "0,21 0,0 *")
                NewDic.Add("m", "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 * 11,10 14,13 16,14 19,14 21,13 22,10 22,0 *")
                NewDic.Add("n", "0,14 0,0 * 0,10 3,13 5,14 8,14 10,13 11,10 11,0 *")
                NewDic.Add("o", "5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 13,6 13,8 12,11 10,13 8,14 5,14 *")
                NewDic.Add("p", "0,14 0,-7 * 0,11 2,13 4,14 7,14 9,13 11,11 12,8 12,6 11,3 9,1 7,0 4,0 2,1 0,3 *")
                NewDic.Add("q", "12,14 12,-7 * 12,11 10,13 8,14 5,14 3,13 1,11 0,8 0,6 1,3 3,1 5,0 8,0 10,1 12,3 *")
                NewDic.Add("r", "0,14 0,0 * 0,8 1,11 3,13 5,14 8,14 *")
                NewDic.Add("s", "11,11 10,13 7,14 4,14 1,13 0,11 1,9 3,8 8,7 10,6 11,4 11,3 10,1 7,0 4,0 1,1 0,3 *")
                NewDic.Add("t", "3,21 3,4 4,1 6,0 8,0 * 0,14 7,14 *")
                NewDic.Add("u", "0,14 0,4 1,1 3,0 6,0 8,1 11,4 * 11,14 11,0 *")
                NewDic.Add("v", "0,14 6,0 * 12,14 6,0 *")
                NewDic.Add("w", "0,14 4,0 * 8,14 4,0 * 8,14 12,0 * 16,14 12,0 *")
                NewDic.Add("x", "0,14 11,0 * 11,14 0,0 *")
                NewDic.Add("y", "1,14 7,0 * 13,14 7,0 5,-4 3,-6 1,-7 0,-7 *")
                NewDic.Add("z", "11,14 0,0 * 0,14 11,14 * 0,0 11,0 *")
                NewDic.Add("{", "3,24 2,22 2,20 3,18 4,17 5,15 5,13 4,11 0,9 4,7 5,5 5,3 4,1 3,0 2,-2 2,-4 3,-6 *")
                NewDic.Add("|", "0,25 0,-7 *")
                NewDic.Add("}", "2,24 3,22 3,20 2,18 1,17 0,15 0,13 1,11 5,9 1,7 0,5 0,3 1,1 2,0 3,-2 3,-4 2,-6 *")
                NewDic.Add("~", "0,6 0,8 1,11 3,12 5,12 7,11 11,8 13,7 15,7 17,8 18,10 * 0,8 1,10 3,11 5,11 7,10 11,7 13,6 15,6 17,7 18,10 18,12 *")
                ' This entry reuses the exact strokes of "_".
                NewDic.Add("ø", "0,-2 21,-2 *")

        End Select
        ' Any name other than "SR21" returns an empty dictionary, and FontPaths would then draw
        ' nothing but advance for spaces.
        Return NewDic
    End Function

#End Region

End Module
