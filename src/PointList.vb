' Static helpers for lists of SurveyPoint objects: locating points by name, location or drawing
' object, finding the numeric range of point names, listing and typing the fields in the extended
' data, and resolving duplicate names. Audit sorts with SvyPntComp and then renames repeated point
' names to "<Auto>". Analyze relies on FieldList with only extended keys to decide which fields to
' classify. Lookups scan the list in order and return the first match.
Imports DotNetSupp.ArcSupport
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Teigha.DatabaseServices
Imports Teigha.Geometry


Public Module PointList

    '----------------------------------------------------------------------Analyze Field Types
    Public Function Analyze(PntLst As List(Of SurveyPoint)) As Dictionary(Of String, Type)
        Dim AnlDic As New Dictionary(Of String, Type)
        ' Only extended keys are examined; the six fixed fields are not typed here.
        For Each FldStr As String In FieldList(PntLst, True)
            Dim IsNum As Boolean = True
            Dim IsDbl As Boolean = False
            Dim NumRcd As Integer = 0
            For Each SvyPnt As SurveyPoint In PntLst
                If SvyPnt.Extended IsNot Nothing Then
                    For Each KeyPar As KeyValuePair(Of String, String) In SvyPnt.Extended
                        ' Keys are compared without regard to case, so differently cased keys on
                        ' different points feed the same field.
                        If KeyPar.Key.ToUpper = FldStr.ToUpper Then
                            Dim FldVal As String = KeyPar.Value
                            ' Empty values neither count as records nor affect the type, so a
                            ' field with only blanks becomes String through NumRcd = 0.
                            If GenStrings.IsValid(FldVal) Then
                                NumRcd += 1
                                If IsNumeric(FldVal) Then
                                    ' A numeric value containing a decimal point makes the field
                                    ' Double; e.g. "12" and "3.5" give Double, "12" and "7" give
                                    ' Integer, and "12" and "abc" give String.
                                    If FldVal.Contains(".") Then IsDbl = True
                                Else
                                    IsNum = False
                                    ' Exit For leaves only this point's key loop; later points are
                                    ' still scanned, but IsNum stays False.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            If Not IsNum Or NumRcd = 0 Then
                AnlDic.Add(FldStr, GetType(String))
            ElseIf IsDbl Then
                AnlDic.Add(FldStr, GetType(Double))
            Else
                AnlDic.Add(FldStr, GetType(Integer))
            End If
        Next
        Analyze = AnlDic
    End Function


    Public Sub Audit(ByRef PntLst As List(Of SurveyPoint))
        ' Sorting first places duplicate names next to each other in name order, and the first
        ' copy met keeps the name.
        PntLst.Sort(AddressOf SvyPntComp)
        Dim HavFnd As New List(Of String)
        Dim NewLst As New List(Of SurveyPoint)
        Dim OldLst As New List(Of SurveyPoint)
        For Each CurPnt In PntLst
            If CurPnt.Point.Equals("<Auto>") Then
                NewLst.Add(CurPnt)
            Else
                If Not HavFnd.Contains(CurPnt.Point) Then
                    HavFnd.Add(CurPnt.Point)
                    OldLst.Add(CurPnt)
                Else
                    ' A duplicate is renamed in place on the shared SurveyPoint object, so callers
                    ' holding that object see the new name. E.g. names "2", "5", "5" end as "2",
                    ' "5", "<Auto>".
                    CurPnt.Point = "<Auto>"
                    NewLst.Add(CurPnt)
                End If
            End If
        Next
        ' The caller's list is refilled in place: uniquely named points in sorted order first,
        ' then every "<Auto>" point.
        PntLst.Clear()
        PntLst.AddRange(OldLst.ToArray)
        PntLst.AddRange(NewLst.ToArray)
    End Sub


    Public Function FieldList(PntLst As List(Of SurveyPoint), Optional ExtOnl As Boolean = False) As List(Of String)
        FieldList = New List(Of String)
        ' Unless ExtOnl is set, the six fixed property names lead the list and the extended keys
        ' follow in first-seen order; only the extended-only list is sorted.
        If Not ExtOnl Then FieldList.AddRange(New String() _
                 {"Point", "Northing", "Easting", "Elevation", "RawDescription", "FullDescription"})
        For Each SvyPnt In PntLst
            If SvyPnt.Extended IsNot Nothing Then
                For Each KeyPar As KeyValuePair(Of String, String) In SvyPnt.Extended
                    Dim AddFld As String = KeyPar.Key
                    GenStrings.CheckAdd(FieldList, AddFld)
                Next
            End If
        Next
        If ExtOnl Then FieldList.Sort()
    End Function

    Public Function HasExtended(PntLst As List(Of SurveyPoint)) As Boolean
        HasExtended = False
        For Each SvyPnt In PntLst
            ' Points with no dictionary or an empty one are passed over; the result is True as
            ' soon as one point has at least one extended entry.
            If SvyPnt.Extended IsNot Nothing Then
                If SvyPnt.Extended.Count > 0 Then
                    HasExtended = True
                    Exit For
                Else
                    Continue For
                End If
            End If
        Next
    End Function

    Public Function IndexOf(PntLst As List(Of SurveyPoint),
                          FndLoc As Point3d) As Integer
        IndexOf = -1
        For I = 0 To PntLst.Count - 1
            ' Locations are matched through PntEqual with a tolerance of 0.00000001, and the first
            ' match wins.
            If PntEqual(PntLst(I).Location, FndLoc, False, 0.00000001) Then
                IndexOf = I
                Exit For
            End If
        Next
    End Function

    Public Function IndexOf(PntLst As List(Of SurveyPoint),
                          FndOid As ObjectId) As Integer
        IndexOf = -1
        For I = 0 To PntLst.Count - 1
            If PntLst(I).ObjectId.Equals(FndOid) Then
                IndexOf = I
                Exit For
            End If
        Next
    End Function

    Public Function IndexOf(PntLst As List(Of SurveyPoint),
                          FndPnt As String) As Integer
        IndexOf = -1
        For I = 0 To PntLst.Count - 1
            ' Names are matched with String.Equals, which is exact and case-sensitive.
            If PntLst(I).Point.Equals(FndPnt) Then
                IndexOf = I
                Exit For
            End If
        Next
    End Function

    Public Function LocationOf(PntLst As List(Of SurveyPoint),
                          FndPnt As String) As Point3d
        ' A missing name returns the origin (0,0,0), which cannot be told apart from a point
        ' actually stored at the origin.
        LocationOf = New Point3d()
        For I = 0 To PntLst.Count - 1
            If PntLst(I).Point.Equals(FndPnt) Then
                LocationOf = PntLst(I).Location
                Exit For
            End If
        Next
    End Function

    Public Function LowNumber(PntLst As List(Of SurveyPoint)) As Integer
        LowNumber = Integer.MaxValue
        For Each SvyPnt In PntLst
            If IsNumeric(SvyPnt.Point) Then
                LowNumber = Math.Min(LowNumber, GenStrings.ToInteger(SvyPnt.Point))
            End If
        Next
        ' When no name is numeric the sentinel is still in place and 0 is returned; e.g. "3",
        ' "10", "A" give 3 here and 10 from HighNumber.
        If LowNumber < Integer.MaxValue Then
            Return LowNumber
        Else
            Return 0
        End If
    End Function

    Public Function HighNumber(PntLst As List(Of SurveyPoint)) As Integer
        HighNumber = Integer.MinValue
        For Each SvyPnt In PntLst
            If IsNumeric(SvyPnt.Point) Then
                HighNumber = Math.Max(HighNumber, GenStrings.ToInteger(SvyPnt.Point))
            End If
        Next
        If HighNumber > Integer.MinValue Then
            Return HighNumber
        Else
            Return 0
        End If
    End Function


    Public Function Locations(PntLst As List(Of SurveyPoint)) As List(Of Point3d)
        Locations = New List(Of Point3d)
        For Each SvyPnt In PntLst
            Dim CurPnt = SvyPnt.Location
            ' List.Contains drops repeated locations while keeping first-seen order, at a cost
            ' that grows with the square of the list size.
            If Not Locations.Contains(CurPnt) Then Locations.Add(CurPnt)
        Next
    End Function

    Public Function SvyPntComp(PntOne As SurveyPoint, PntTwo As SurveyPoint) As Integer
        ' Names are compared as numbers only when both are numeric, so "9" sorts before "10";
        ' otherwise plain string order applies. The result is never 0, so equal names compare as
        ' 1.
        If IsNumeric(PntOne.Point) _
        AndAlso IsNumeric(PntTwo.Point) Then
            If GenStrings.ToInteger(PntOne.Point) < GenStrings.ToInteger(PntTwo.Point) Then
                Return -1
            Else
                Return 1
            End If
        Else
            If PntOne.Point < PntTwo.Point Then
                Return -1
            Else
                Return 1
            End If
        End If
    End Function

End Module
