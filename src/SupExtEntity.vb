Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
'
Public Module SupExtEntity
'-------------------------------------------------------------------------------
' Entity Related Extensions
'-------------------------------------------------------------------------------
#Region "Variables"

    ''' <summary>
    ''' A comma-separated list of annotation DXF names.
    ''' </summary>
    Public Const AnnFltStr As String = "ATTDEF,DIMENSION,INSERT,LEADER,MULTILEADER,MTEXT,TEXT,TOLERANCE"

#End Region

#Region "Functions"

    <Runtime.CompilerServices.Extension> _
    Public Function Area2D(ByVal ChkEnt As Entity) As Double
        Area2D = 0.0 'Initialize
        ' Cases are matched on the database class name, not on the .NET type name that the other
        ' functions here use. Any other class, and any open polyline, returns 0.
        Dim TmpStr As String = ChkEnt.ObjectId.ObjectClass.Name
        Select Case TmpStr
            Case "AcDbHatch" 'Supports HATCH Entities
                Using TmpLbl As New MText() 'Our Temporary Label
                    'Setup Temporary MText Object to Access Area Property
                    Dim CurSpc As ObjectId = SupExtDatabase.ActDbs.CurrentSpaceId
                    Dim SpcRec As BlockTableRecord = CurSpc.GetObject(OpenMode.ForWrite)
                    ' The id text comes back inside parentheses; they are stripped so the field
                    ' code gets the bare id.
                    Dim OidStr As String = ChkEnt.ObjectId.ToString.Replace("(", "").Replace(")", "")
                    ' The field reads the hatch's Area property; evaluating it writes the result
                    ' into the label text, which is then read back as a number.
                    TmpLbl.Contents = "%<\AcObjProp Object(%<\_ObjId " & OidStr & ">%).Area>%" 'Set Evaluation
                    SpcRec.AppendEntity(TmpLbl) 'Add Entity to Model Space
                    SupExtEditor.ActTrn.AddNewlyCreatedDBObject(TmpLbl, True) 'Notify New Entity to Transaction
                    'Initialize Field with new Content Codes
                    Dim FldDic As DBDictionary = CType(TmpLbl.ExtensionDictionary.GetObject(OpenMode.ForRead), DBDictionary)
                    Dim FldDicId As ObjectId = FldDic.GetAt("ACAD_FIELD")
                    Dim FldObj As Field = CType(CType(FldDicId.GetObject(OpenMode.ForRead), DBDictionary).GetAt("TEXT").GetObject(OpenMode.ForWrite), Field)
                    FldObj.Evaluate() 'Evaluate Field
                    ' If the field does not give a number, the area stays 0.
                    If IsNumeric(TmpLbl.Contents) Then
                        Area2D = CType(TmpLbl.Contents, Double) 'Return Results
                    End If
                    TmpLbl.Erase() 'Remove Temporary Label
                End Using
            Case "AcDbRegion"
                Dim TmpReg As Region = ChkEnt
                Area2D = TmpReg.Area
            Case "AcDbPolyline" 'Handles LwPolyline
                Dim TmpLwp As Polyline = ChkEnt
                If TmpLwp.Closed Then Area2D = TmpLwp.Area
            Case "AcDb2dPolyline"
                Dim TmpPlA As Polyline2d = ChkEnt
                If TmpPlA.Closed Then Area2D = TmpPlA.Area
            Case "AcDb3dPolyline"
                Dim Tmpp3d As Polyline3d = ChkEnt
                ' A 3D polyline's own area lies in its sloping plane; the plan area is the one
                ' projected on XY.
                If Tmpp3d.Closed Then Area2D = SupExtCurve.Area2D(Tmpp3d)
            Case "AcDbSpline"
                Dim TmpSpl As Spline = ChkEnt
                Area2D = TmpSpl.Area
        End Select
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function Break(ByVal ChkEnt As Entity, ByVal PntLst As List(Of Point3d), Optional ByVal DelOrg As Boolean = False) As List(Of ObjectId)
        Break = New List(Of ObjectId) 'Initialize
        If PntLst.Count > 0 Then 'Proceed
            ' Uses the outer transaction and does not commit it; the caller must have one open.
            Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
            Using IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument()
                Dim TmpBtr As BlockTableRecord = ActTrn.GetObject(ChkEnt.BlockId, OpenMode.ForWrite, False, True)
                'query what entity type our passed object is and cast as such
                Try
                    Dim CrvEnt As Curve = CType(ChkEnt, Curve)
                    ' The split is done on a copy so the original keeps its shape unless DelOrg is
                    ' set.
                    Dim WrkCrv As Curve = CType(CrvEnt.Clone, Curve)
                    'get a collection of points that fall on our curve
                    Dim TarPts As New Point3dCollection
                    For Each CurPnt As Point3d In PntLst
                        ' Each point is moved onto the curve itself, not its extension, so a point
                        ' lying off the curve still splits at the nearest place on it.
                        TarPts.Add(WrkCrv.GetClosestPointTo(CurPnt, False))
                    Next CurPnt
                    'take our points and split our curve with them
                    Dim TmpCrvs As DBObjectCollection = WrkCrv.GetSplitCurves(TarPts)
                    'only perform if curves were split
                    If TmpCrvs.Count > 0 Then
                        'loop through our split curves and add them to our block
                        For Each SplObj As Entity In TmpCrvs
                            ' XData is copied before SetPropertiesFrom, and only when the source
                            ' has any.
                            If ChkEnt.XData IsNot Nothing Then SplObj.XData = ChkEnt.XData
                            SplObj.SetPropertiesFrom(ChkEnt)
                            TmpBtr.AppendEntity(SplObj)
                            ActTrn.AddNewlyCreatedDBObject(SplObj, True)
                            Break.Add(SplObj.ObjectId)
                        Next SplObj
                        'no longer need working copy as splits have been added to model space
                        WrkCrv.Dispose()
                        'original entity no longer needed erase it
                        If DelOrg Then
                            ' The caller may have opened the entity for read only; Erase needs
                            ' write access.
                            ChkEnt.UpgradeOpen()
                            ChkEnt.Erase()
                        End If
                    End If
                Catch Ex As Exception
                    ' A non-curve (such as a multiline in the caller's selection) is skipped.
                    If TypeOf ChkEnt Is Curve Then Throw
                End Try
            End Using
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function BreakupAll(ByVal OidLst As List(Of ObjectId), Optional ByVal AllExt As Boolean = False)
        Dim LocLst As New List(Of ObjectId) 'Initialize
        'Establish Transaction
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ActSpcId As ObjectId = SupExtDatabase.ActDbs.CurrentSpaceId
            Dim ActSpc As BlockTableRecord = ActSpcId.GetObject(OpenMode.ForWrite)

            'sort by entity type
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Objects ... ", False)
            ' Lets the progress text just echoed show before the long loop starts.
            DotNetSupp.GenSystem.DoEvents()
            For Each CurOid As ObjectId In OidLst
                ' Opened for write because arcs, lines and polylines are changed in place.
                Dim CurEnt As Entity = CType(CurOid.GetObject(OpenMode.ForWrite), Entity)
                If TypeOf (CurEnt) Is Arc Then
                    Dim CurArc As Arc = CType(CurEnt, Arc)
                    'force Z to equal zero if working in 3D
                    CurArc.Center = New Point3d(CurArc.Center.X, CurArc.Center.Y, 0.0)
                    CurArc.StartAngle = CurArc.Center.AngleMath(CurArc.StartPoint)
                    CurArc.EndAngle = CurArc.Center.AngleMath(CurArc.EndPoint)
                    LocLst.Add(CurOid)
                ElseIf TypeOf (CurEnt) Is Line Then
                    Dim CurLin As Line = CType(CurEnt, Line)
                    'force Z to equal zero if working in 3D
                    CurLin.StartPoint = New Point3d(CurLin.StartPoint.X, CurLin.StartPoint.Y, 0.0)
                    CurLin.EndPoint = New Point3d(CurLin.EndPoint.X, CurLin.EndPoint.Y, 0.0)
                    LocLst.Add(CurOid)
                ElseIf TypeOf (CurEnt) Is Polyline Then
                    Dim CurPly As Polyline = CType(CurEnt, Polyline)
                    ' Elevation is set before the explode so that the parts come out at zero.
                    CurPly.Elevation = 0.0 'flatten
                    Dim TmpObjs As New DBObjectCollection
                    CurEnt.Explode(TmpObjs)
                    ' When the explode gives nothing, the polyline stays and is not added to
                    ' LocLst, so the later stages leave it out; types other than arc, line and
                    ' polyline are left out the same way.
                    If TmpObjs.Count > 0 Then
                        'explosion was successful so loop through results
                        For Each TmpObj As Entity In TmpObjs
                            'assume property of object that spawned these results
                            TmpObj.SetPropertiesFrom(CurEnt)
                            'add exploded object to our current space
                            ActSpc.AppendEntity(TmpObj)
                            ActTrn.AddNewlyCreatedDBObject(TmpObj, True)
                            LocLst.Add(TmpObj.ObjectId)
                        Next TmpObj
                        'original polyline replaced by its parts so erase it
                        CurEnt.Erase()
                    End If
                End If
            Next CurOid

            'Get ready to split by locating all points of intersection
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Determining Points ... ", False)
            DotNetSupp.GenSystem.DoEvents()
            Dim PntLst As New List(Of Point3d)
            ' IntersectWith adds to this collection and it is never cleared, so points found for
            ' earlier pairs are added to PntLst again on every later pass; the sort and purge
            ' below remove these repeats along with the ones from visiting each pair in both
            ' orders.
            Dim TmpPts As New Point3dCollection
            For Each PriOid As ObjectId In LocLst
                'get the first entity to be objected
                For Each SecOid As ObjectId In LocLst
                    'additional condition we can't intersect with self
                    If Not PriOid.Equals(SecOid) Then
                        'get second entity object the original one
                        Dim PriCrv As Curve = CType(PriOid.GetObject(OpenMode.ForRead), Curve)
                        Dim SecCrv As Curve = CType(SecOid.GetObject(OpenMode.ForRead), Curve)
                        'intersect and load list which includes duplicates
                        PriCrv.IntersectWith(SecCrv, Intersect.ExtendBoth, TmpPts, IntPtr.Zero, IntPtr.Zero)
                        'only process when results where returned
                        If TmpPts.Count > 0 Then
                            'load temp collection to our list
                            For Each TmpPnt As Point3d In TmpPts : PntLst.Add(TmpPnt) : Next TmpPnt
                        End If
                    End If
                Next SecOid
            Next PriOid
            'purge duplicate points
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Auditing Points ...    ", False)
            DotNetSupp.GenSystem.DoEvents()
            Dim NewLst As New List(Of Point3d)
            ' Sorting puts equal points next to each other, so one pass that only compares with
            ' the previous kept point is enough to drop repeats.
            PntLst.Sort(AddressOf SupExtPoint3d.Point3dByXY)
            If PntLst.Count > 0 Then
                ' The first point is added here and the loop then starts at it again; it equals
                ' PrvPnt, so it is not added twice.
                Dim PrvPnt As Point3d = PntLst(0) : NewLst.Add(PrvPnt)
                For Each CurPnt As Point3d In PntLst
                    If Not CurPnt.Equals(PrvPnt) Then : NewLst.Add(CurPnt): PrvPnt = CurPnt : End If
                Next CurPnt
            End If
            PntLst = NewLst
            'add Points if in debug mode
            If Debugger.IsAttached Then
                For Each Pnt3d As Point3d In PntLst
                    Using TmpPnt As New DBPoint(Pnt3d)
                        ActSpc.AppendEntity(TmpPnt)
                        ActTrn.AddNewlyCreatedDBObject(TmpPnt, True)
                    End Using
                Next Pnt3d
            End If

            'start breaking entities at points of intersection
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Breaking At Points ... ", False)
            DotNetSupp.GenSystem.DoEvents()
            Dim BrkLst As New List(Of ObjectId)
            Dim DelLst As New List(Of ObjectId)
            ' Only the ids gathered before this stage are visited; new pieces go to BrkLst, so
            ' they are not split again in this pass.
            For Each CurOid As ObjectId In LocLst
                'get entity object as a curve
                Dim CurCrv As Curve = CType(CurOid.GetObject(OpenMode.ForWrite), Curve)
                'see if entity contains any intersections
                Dim CurPts As New List(Of Point3d)
                For Each TarPnt As Point3d In PntLst
                    Dim TmpPnt As Point3d = CurCrv.GetClosestPointTo(TarPnt, False)
                    'see if point is on curve
                    If TmpPnt.DistanceTo(TarPnt, False) < 0.01 Then
                        'make sure points are not already included
                        If Not TmpPnt.Equals(CurCrv.StartPoint) AndAlso Not TmpPnt.Equals(CurCrv.EndPoint) Then
                            If Not CurPts.Contains(TarPnt) Then : CurPts.Add(TarPnt) : End If
                        End If
                    End If
                Next TarPnt
                'only process further when intersections where found
                If CurPts.Count > 0 Then
                    If TypeOf (CurCrv) Is Arc Then
                        Dim CurArc As Arc = CType(CurCrv, Arc)
                        'create a sorted dictionary to include test points at param location
                        Dim TmpPnr As New SortedDictionary(Of Double, Point3d)
                        TmpPnr.Add(CurCrv.GetParameterAtPoint(CurCrv.StartPoint), CurCrv.StartPoint)
                        TmpPnr.Add(CurCrv.GetParameterAtPoint(CurCrv.EndPoint), CurCrv.EndPoint)
                        For Each TstPnt As Point3d In CurPts
                            Dim CurPar As Double = CurCrv.GetParameterAtPoint(TstPnt)
                            ' A break point at the same parameter as one already stored would make
                            ' Add throw, so it is skipped.
                            If TmpPnr.ContainsKey(CurPar) Then
                                'already have break point not adding a repeat
                            Else
                                TmpPnr.Add(CurCrv.GetParameterAtPoint(TstPnt), TstPnt)
                            End If
                        Next TstPnt
                        'recasting working list from dictionary to ensure sort order
                        CurPts.Clear()
                        For Each TarPnt As KeyValuePair(Of Double, Point3d) In TmpPnr
                            CurPts.Add(TarPnt.Value)
                        Next TarPnt
                        'rebuild entity to accept break points
                        Dim CurCen As Point3d = CurArc.Center
                        Dim CurRot As Point2d = New Point2d(CurCen.X, CurCen.Y)
                        ' N ordered points give N-1 arcs, each between one point and the next.
                        For CurInc As Integer = 0 To CurPts.Count - 2
                            Using TmpArc As New Arc
                                TmpArc.Center = CurArc.Center
                                TmpArc.Radius = CurArc.Radius
                                TmpArc.StartAngle = CurCen.AngleMath(CurPts(CurInc + 0))
                                TmpArc.EndAngle = CurCen.AngleMath(CurPts(CurInc + 1))
                                TmpArc.SetPropertiesFrom(CurArc)
                                ActSpc.AppendEntity(TmpArc)
                                ActTrn.AddNewlyCreatedDBObject(TmpArc, True)
                                'load entities to break list
                                BrkLst.Add(TmpArc.ObjectId)
                            End Using
                        Next CurInc
                    ElseIf TypeOf (CurCrv) Is Line Then
                        Dim CurLin As Line = CType(CurCrv, Line)
                        'add end points to our points not necessary along line
                        CurPts.Add(CurCrv.StartPoint)
                        CurPts.Add(CurCrv.EndPoint)
                        CurPts.SortByDist(CurCrv.StartPoint)
                        'rebuild entity to accept break points
                        For CurInc As Integer = 0 To CurPts.Count - 2
                            Using TmpLin As New Line(CurPts(CurInc), CurPts(CurInc + 1))
                                TmpLin.SetPropertiesFrom(CurLin)
                                ActSpc.AppendEntity(TmpLin)
                                ActTrn.AddNewlyCreatedDBObject(TmpLin, True)
                                'load entities to break list
                                BrkLst.Add(TmpLin.ObjectId)
                            End Using
                        Next CurInc
                    End If
                    'add original entity to deletion list as split parent
                    DelLst.Add(CurOid)
                    ' The parent is erased only when it gained at least one piece, and DelLst
                    ' removes it from the list that is returned.
                    CurCrv.Erase()
                End If
            Next CurOid
            'merge breaks to our list and remove parents
            For Each TmpOid As ObjectId In BrkLst : LocLst.Add(TmpOid) : Next TmpOid
            For Each TmpOid As ObjectId In DelLst : LocLst.Remove(TmpOid) : Next TmpOid

            'look for duplicates
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Duplicate Checking ... ", False)
            DotNetSupp.GenSystem.DoEvents()
            'clear segregated listing
            Dim ArcLst As New List(Of ObjectId)
            Dim LinLst As New List(Of ObjectId)
            For Each CurOid As ObjectId In LocLst
                'condition: entity still exists in modelspace
                If Not CurOid.IsErased Then
                    'condition: entity type matches
                    Dim CurEnt As Entity = CType(CurOid.GetObject(OpenMode.ForWrite), Entity)
                    If TypeOf (CurEnt) Is Arc Then
                        ArcLst.Add(CurOid)
                    ElseIf TypeOf (CurEnt) Is Line Then
                        LinLst.Add(CurOid)
                    End If
                End If
            Next CurOid
            'look for duplicate conditions by comparing entities of the same type
            Dim DupLst As New List(Of ObjectId)
            For Each PriOid As ObjectId In ArcLst
                'keep the entity that duplicates were matched against
                If DupLst.Contains(PriOid) Then Continue For
                'get the first entity to be objected
                For Each SecOid As ObjectId In ArcLst
                    'additional condition we can't intersect with self
                    If Not PriOid.Equals(SecOid) Then
                        'get second entity object the original one
                        Dim PriArc As Arc = CType(PriOid.GetObject(OpenMode.ForRead), Arc)
                        Dim SecArc As Arc = CType(SecOid.GetObject(OpenMode.ForRead), Arc)
                        'condition: the same start and end point
                        If PriArc.Center.Equals(SecArc.Center) Then
                            If PriArc.StartPoint.Equals(SecArc.StartPoint) Then
                                If PriArc.EndPoint.Equals(SecArc.EndPoint) Then
                                    DupLst.Add(SecOid)
                                End If
                            End If
                        End If
                    End If
                Next SecOid
            Next PriOid
            For Each PriOid As ObjectId In LinLst
                'keep the entity that duplicates were matched against
                If DupLst.Contains(PriOid) Then Continue For
                'get the first entity to be objected
                For Each SecOid As ObjectId In LinLst
                    'additional condition we can't intersect with self
                    If Not PriOid.Equals(SecOid) Then
                        'get second entity object the original one
                        Dim PriLin As Line = CType(PriOid.GetObject(OpenMode.ForRead), Line)
                        Dim SecLin As Line = CType(SecOid.GetObject(OpenMode.ForRead), Line)
                        'condition: the same start and end point
                        If PriLin.StartPoint.Equals(SecLin.StartPoint) Then
                            If PriLin.EndPoint.Equals(SecLin.EndPoint) Then
                                DupLst.Add(SecOid)
                                ' Stops after the first match, so a line whose start and end
                                ' points are equal is not added to DupLst twice.
                                Continue For
                            End If
                        End If
                        'condition: the same start and end point reversed
                        If PriLin.StartPoint.Equals(SecLin.EndPoint) Then
                            If PriLin.EndPoint.Equals(SecLin.StartPoint) Then
                                DupLst.Add(SecOid)
                            End If
                        End If
                    End If
                Next SecOid
            Next PriOid
            'erase our duplicates
            For Each TmpOid As ObjectId In DupLst
                Dim CurEnt As Entity = CType(TmpOid.GetObject(OpenMode.ForWrite), Entity)
                CurEnt.Erase()
                LocLst.Remove(TmpOid)
            Next TmpOid

            ' All flattening, splitting and erasing is committed only here; an exception earlier
            ' leaves the Using block without a commit, so none of the changes are kept.
            ActTrn.Commit() 'Commit transaction

        End Using
        Return LocLst
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function Copy(ByVal ChkEnt As Entity, ByVal OfsVec As Vector3d) As ObjectId
        Copy = ObjectId.Null 'Initialize
        'Setup IdMapping & ObjectList
        Using ObjIds As New ObjectIdCollection, ActDMp As New IdMapping()

            'Load Objects to be mapped with modifiers
            ObjIds.Add(ChkEnt.ObjectId)

            'Deep Clone This One Object to Block Table Record
            ChkEnt.Database.DeepCloneObjects(ObjIds, ChkEnt.BlockId, ActDMp, False)

            'Translate Object ID Collection Through IdMapping
            Dim NewOid As ObjectId = ActDMp.Item(ChkEnt.ObjectId).Value

            'Offset if Necessary
            If Not OfsVec.Equals(Vector3d.Zero) Then
                'Get Object from Copy
                CType(NewOid.GetObject(OpenMode.ForWrite), Entity).TransformBy(Matrix3d.Displacement(OfsVec))
            End If

            Copy = NewOid

        End Using
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function IsClosed(ByVal ChkEnt As Entity) As Boolean
        IsClosed = False 'Initialize
        ' Matched on the exact .NET type name; any other type, such as a circle, returns False.
        Select Case ChkEnt.GetType.Name
            Case "Face"
                IsClosed = True
            Case "Mline"
                Dim TmpMln As Mline = ChkEnt
                IsClosed = TmpMln.IsClosed
            Case "Polyline"
                Dim TmpPly As Polyline = ChkEnt
                IsClosed = TmpPly.Closed
            Case "Polyline2d"
                Dim TmpPl2 As Polyline2d = ChkEnt
                IsClosed = TmpPl2.Closed
            Case "Polyline3d"
                Dim TmpPl3 As Polyline3d = ChkEnt
                IsClosed = TmpPl3.Closed
            Case "Spline"
                Dim TmpSpl As Spline = ChkEnt
                IsClosed = TmpSpl.Closed
        End Select
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function IsCurve(ByVal ChkEnt As Entity) As Boolean
        Dim ValTyp As New List(Of String)(SupExtCurve.CurveTypes.Split(CChar(",")))
        ' Compares the exact type name, so a type with another name is not counted even if it is a
        ' curve.
        Return ValTyp.Contains(ChkEnt.GetType.Name)
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function IsLinear(ByVal ChkEnt As Entity) As Boolean
        Dim ValTyp As New List(Of String)(New String() {"Face", "Line", "Mline", "Polyline", "Polyline2d", "Polyline3d", "Spline"})
        Return ValTyp.Contains(ChkEnt.GetType.Name)
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function IntersectPoints(ByVal PriEnt As Entity, ByVal SecEnt As Entity) As List(Of Point3d)
        IntersectPoints = New List(Of Point3d) 'Initialize

        'Projection Plane on ECS
        Dim PrjNrm As Vector3d = Vector3d.ZAxis
        Dim PrjPnt As Point3d = Point3d.Origin
        Dim PrjPln As New Plane(PrjPnt, PrjNrm)

        'Flatten primary polyline to zero elevation
        If TypeOf (PriEnt) Is Polyline Then
            Dim TmpPov As Polyline = CType(PriEnt, Polyline)
            TmpPov.UpgradeOpen()
            TmpPov.Elevation = 0.0
        End If

        'Flatten secondary polyline to zero elevation
        If TypeOf (SecEnt) Is Polyline Then
            Dim TmpSeo As Polyline = CType(SecEnt, Polyline)
            TmpSeo.UpgradeOpen()
            TmpSeo.Elevation = 0.0
        End If

        Dim PriCrv As Curve = TryCast(PriEnt, Curve)
        If PriCrv IsNot Nothing Then
            'Project Primary onto Plane if not planar
            If Not PriCrv.IsPlanar Then PriCrv = PriCrv.GetProjectedCurve(PrjPln, PrjNrm)
            'Get Second Curve
            Dim SecCrv As Curve = TryCast(SecEnt, Curve)
            If SecCrv IsNot Nothing Then
                If Not SecCrv.IsPlanar Then SecCrv = SecCrv.GetProjectedCurve(PrjPln, PrjNrm)
                'Attempt Intersection
                Dim CurItf As New Point3dCollection
                PriCrv.IntersectWith(SecCrv, Intersect.OnBothOperands, CurItf, IntPtr.Zero, IntPtr.Zero)
                IntersectPoints = CurItf.ToList3d
                'Erase the Projections -- Take Advantage of Dispose Trigger to Cleanup
                If PriCrv IsNot PriEnt Then PriCrv.Dispose() 'Necessary to assure no memory leak
                If SecCrv IsNot SecEnt Then SecCrv.Dispose() 'Necessary to assure no memory leak
            End If
        End If

    End Function

	<Runtime.CompilerServices.Extension> _
	Public Function LtypeShown(ByVal ChkEnt As Entity) As String
		LtypeShown = "Continuous" 'Translate entity's linetype to name shown

		' The compare ignores case and only ByLayer is resolved; BYBLOCK comes back as is.
		If String.Equals(ChkEnt.Linetype, "BYLAYER", StringComparison.OrdinalIgnoreCase) Then
			Dim LyrRec As LayerTableRecord = ChkEnt.LayerId.GetObject(OpenMode.ForRead)

			Dim LtyRec As LinetypeTableRecord = LyrRec.LinetypeObjectId.GetObject(OpenMode.ForRead)

			LtypeShown = LtyRec.Name
		Else
			LtypeShown = ChkEnt.Linetype
		End If

	End Function

    <Runtime.CompilerServices.Extension> _
    Public Function MultiPoint(ByVal ChkEnt As Entity) As Boolean
        MultiPoint = False 'Initialize
        Select Case ChkEnt.GetType.Name
            Case "Mline" : MultiPoint = True
            Case "Polyline" : MultiPoint = True
            Case "Polyline3d" : MultiPoint = True
            Case "Spline" : MultiPoint = True
            Case "FeatureLine" : MultiPoint = True
        End Select
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function Points(ByVal ChkEnt As Entity, Optional ByVal TarSeg As Double = 0.0) As List(Of Point3d)
        Points = New List(Of Point3d) 'Initialize
        Select Case ChkEnt.GetType.Name
            Case "Arc"
                Dim TmpArc As Arc = ChkEnt
                ' TarSeg 0 gives key points only, a positive value is the wanted spacing, and a
                ' negative one asks for the fine curve detail.
                If TarSeg = 0.0 Then 'Use Start & End as Test Points
                    Points.Add(TmpArc.StartPoint)
                    Points.Add(TmpArc.EndPoint)
                ElseIf TarSeg > 0.0 Then 'Process Curve
                    Points.Add(TmpArc.StartPoint)
                    ' CInt rounds to the nearest whole count so all steps are equal. A 10-unit arc
                    ' with TarSeg 3 gives CInt(3.33) = 3 steps of 3.333.
                    Dim CurSeg As Double = TmpArc.Length / CInt(TmpArc.Length / TarSeg)
                    For CurLen As Double = CurSeg To TmpArc.Length Step CurSeg
                        Points.Add(TmpArc.GetPointAtDist(CurLen))
                    Next CurLen
                    Points.Add(TmpArc.EndPoint)
                Else
                    Using TmpCa3d As New CircularArc3d(TmpArc.StartPoint, TmpArc.MidPoint, TmpArc.EndPoint)
                        Points.Add(TmpCa3d.StartPoint)
                        Points.AddRange(TmpCa3d.Points(0.05).ToArray)
                        Points.Add(TmpCa3d.EndPoint)
                    End Using
                End If
            Case "BlockReference"
                Dim TmpIns As BlockReference = ChkEnt
                Points.Add(TmpIns.Position)
            Case "Circle"
                Dim TmpCir As Circle = ChkEnt
                If TarSeg = 0.0 Then 'Use Center as Test Point
                    Points.Add(TmpCir.Center)
                Else 'Use Approximation
                    ' 0 to 360 inclusive in steps of 12 gives 31 points, the last at the same
                    ' place as the first, so the ring closes.
                    For CurAng As Double = 0.0 To 360.0 Step 12.0
                        Dim NewPnt As Point3d = TmpCir.Center.PntPolar(CurAng, TmpCir.Radius, Double.MinValue)
                        Points.Add(NewPnt)
                    Next CurAng
                End If
            Case "Ellipse"
                Dim TmpEll As Ellipse = ChkEnt
                ' With TarSeg 0 an ellipse gives no points; a negative value uses 50 equal steps
                ' of the full length.
                If TarSeg <> 0.0 Then 'Process Curve
                    Dim CurLen As Double = TmpEll.GetDistanceAtParameter(TmpEll.EndParam)
                    Dim CurSeg As Double = CurLen / 50.0
                    If TarSeg > 0.0 Then CurSeg = TarSeg
                    For LstLen As Double = 0.0 To CurLen Step CurSeg
                        Points.Add(TmpEll.GetPointAtDist(LstLen))
                    Next LstLen
                End If
            Case "Face"
                Dim TmpFac As Face = ChkEnt
                ' Four corners and the first again make a closed outline of five points.
                For CurInc As Integer = 0 To 3 : Points.Add(TmpFac.GetVertexAt(CurInc)) : Next CurInc
                Points.Add(Points.Item(0))
            Case "Leader"
                Dim TmpLed As Leader = CType(ChkEnt, Leader)
                Points.Add(TmpLed.TipPoint)
                Points.Add(TmpLed.BasePoint)
            Case "MLeader"
                Dim TmpMld As MLeader = CType(ChkEnt, MLeader)
                Points.Add(TmpMld.TipPoint)
                Points.Add(TmpMld.BasePoint)
            Case "Mline"
                Dim TmpMln As Mline = CType(ChkEnt, Mline)
                ' The multiline is copied to a temporary lightweight polyline, which keeps only X
                ' and Y, so the polyline rules below decide the points.
                Using TmpPly As New Polyline(TmpMln.NumberOfVertices)
                    For NewIdx As Integer = 0 To TmpMln.NumberOfVertices - 1
                        TmpPly.AddVertexAt(NewIdx, TmpMln.VertexAt(NewIdx).To2D, 0.0, 0.0, 0.0)
                    Next NewIdx
                    TmpPly.Closed = TmpMln.IsClosed
                    Points = SupExtEntity.Points(TmpPly, TarSeg)
                End Using
            Case "MPolygon"
                Dim TmpMpn As MPolygon = CType(ChkEnt, MPolygon)
                ' Only a single-loop MPolygon gives points; any other count returns an empty list.
                If TmpMpn.NumMPolygonLoops = 1 Then
                    'technically a loop can have gaps but our non-region MPolygons will not on add BulgeVertex to list
                    For Each CurBlg As BulgeVertex In TmpMpn.GetMPolygonLoopAt(0) : Points.Add(CurBlg.Vertex.Add(TmpMpn.OffsetVector).To3d) : Next CurBlg
                    'close by copying first to last
                    Points.Add(Points.Item(0))
                End If
            Case "MText"
                Dim TmpTxt As MText = CType(ChkEnt, MText)
                Points.Add(TmpTxt.Location)
            Case "Line"
                Dim TmpLin As Line = ChkEnt
                'always include StartPoint even when no curve points
                Points.Add(TmpLin.StartPoint)
                If TarSeg > 0.0 Then
                    Dim CurLen As Double = TmpLin.Length
                    Dim CurSeg As Double = CurLen / CInt(CurLen / TarSeg)

                    For LstLen As Double = CurSeg To CurLen Step CurSeg
                        Points.Add(TmpLin.GetPointAtDist(LstLen))
                    Next LstLen
                End If
                'always include EndPoint even when no curve points
                Points.Add(TmpLin.EndPoint)
            Case "DBPoint"
                Dim TmpPnt As DBPoint = ChkEnt
                Points.Add(TmpPnt.Position)
            Case "PolyFaceMesh" 'collection of points that form edges of polyfaces
                Dim TmpPfm As PolyFaceMesh = CType(ChkEnt, PolyFaceMesh)
                For Each FndOid As ObjectId In TmpPfm
                    Dim TarEnt As Entity = FndOid.GetObject(OpenMode.ForRead)
                    If TypeOf (TarEnt) Is PolyFaceMeshVertex Then
                        Dim TarVtx As PolyFaceMeshVertex = CType(TarEnt, PolyFaceMeshVertex)
                        Points.Add(TarVtx.Position)
                    End If
                Next FndOid
            Case "Polyline"
                Dim TmpPly As Polyline = ChkEnt
                'Setup so Length can be recalulated with Bulge Points 
                If TarSeg > -1 Then 'Curve Approximations 
                    For CurIdx As Integer = 0 To TmpPly.NumberOfVertices - 1
                        Points.Add(TmpPly.GetPoint3dAt(CurIdx))
                        'watch out we would only one vertex with end since always close back on last
                        If TarSeg > 0 Then 'with no bulge points are close 
                            ' For this polyline, a whole-number parameter is the vertex index, so
                            ' this is the distance along the path to vertex CurIdx.
                            Dim CurDst As Double = CType(TmpPly, Curve).GetDistanceAtParameter(DotNetSupp.GenInteger.ToDouble(CurIdx))
                            Dim LstDst As Double = 0.0
                            If CurIdx < TmpPly.NumberOfVertices - 1 Then
                                LstDst = CType(TmpPly, Curve).GetDistanceAtParameter(CurIdx + 1)
                            Else
                                LstDst = CType(TmpPly, Curve).GetDistanceAtParameter(CType(TmpPly, Curve).EndParam)
                            End If
                            Dim LinLen As Double = LstDst - CurDst
                            'Don't step off more than we need to
                            Dim CurSeg As Double = LinLen / CInt(LinLen / TarSeg)
                            For NewDst As Double = CurDst + CurSeg To CurDst + LinLen Step CurSeg
                                Points.Add(CType(TmpPly, Curve).GetPointAtDist(NewDst))
                            Next NewDst
                        End If
                    Next CurIdx
                    If TmpPly.Closed Then
                        'prevent duplicate point when close nearly equals first point
                        If Not SupExtPoint3d.FuzzEquals(SupExtPoint3d.First(Points), SupExtPoint3d.Last(Points), True) Then
                            Points.Add(Points.Item(0))
                        End If
                    End If
                Else 'Curve Detail
                    Points = TmpPly.DeCurved
                End If
            Case "Polyline2d"
                Dim TmpPl2 As Polyline2d = ChkEnt
                If TmpPl2.ObjectId.IsResident Then 'for in memory, open version
                    For Each FndOid As ObjectId In TmpPl2
                        'confirm vertex is active
                        If Not FndOid.IsErased Then
                            Dim TarVtx As Vertex2d = CType(FndOid.GetObject(OpenMode.ForRead), Vertex2d)
                            Points.Add(TarVtx.Position)
                        End If
                    Next FndOid
                Else 'for unmanaged, closed version
                    For Each TarVtx As Vertex2d In TmpPl2 : Points.Add(TarVtx.Position) : Next TarVtx
                End If
                'polyline is always close with start point
                If TmpPl2.Closed Then Points.Add(Points.Item(0))

            Case "Polyline3d"
                Dim TmpPl3 As Polyline3d = ChkEnt
                ' Points are listed only when parameters start at 0 and the end is past 0;
                ' otherwise the list stays empty.
                If TmpPl3.StartParam.Equals(0.0) AndAlso Not TmpPl3.EndParam.Equals(0.0) Then
                    For CurParam As Double = 0.0 To TmpPl3.EndParam : Points.Add(TmpPl3.GetPointAtParameter(CurParam)) : Next CurParam
                    If TmpPl3.Closed Then
                        'even with flag entity doesn't always close
                        If Not SupExtPoint3d.FuzzEquals(SupExtPoint3d.First(Points), SupExtPoint3d.Last(Points), True) Then
                            Points.Add(Points.Item(0))
                        End If
                    End If
                    If TarSeg > 0 Then 'Approximation
                        'purge out duplicate points form sequence
                        SupExtPoint3d.PurgeDups(Points, True)
                        ' The purge also takes out the repeated start of a closed figure, which ends
                        ' its closing span: it is put back.
                        If TmpPl3.Closed Then Points.Add(Points.Item(0))
                        'use dictionary to remove duplicate points associated with same distance
                        Dim DrvPts As New SortedDictionary(Of Double, Point3d)
                        For Each CurPnt As Point3d In Points
                            Dim CurLen As Double = CType(TmpPl3, Curve).GetDistAtPoint(CurPnt)
                            If Not DrvPts.ContainsKey(CurLen) Then DrvPts.Add(CurLen, CurPnt)
                        Next CurPnt
                        'insert additional points along path
                        For TarInc As Integer = 0 To Points.Count - 2
                            Dim BegPnt As Point3d = Points.Item(TarInc + 0)
                            Dim EndPnt As Point3d = Points.Item(TarInc + 1)
                            Dim CurLen As Double = CType(TmpPl3, Curve).GetDistAtPoint(BegPnt)
                            Dim SegLen As Double = BegPnt.DistanceTo(EndPnt)
                            ' Same rounding as for lines. A 7-unit span with TarSeg 2 gives
                            ' CInt(3.5) = 4 steps of 1.75.
                            Dim SegDst As Double = SegLen / CInt(SegLen / TarSeg)
                            For NewLen As Double = CurLen + SegDst To CurLen + SegLen - SegDst / 2 Step SegDst
                                'add a point if no mapping at current length
                                If Not DrvPts.ContainsKey(NewLen) Then
                                    DrvPts.Add(NewLen, CType(TmpPl3, Curve).GetPointAtDist(NewLen))
                                End If
                            Next NewLen
                        Next TarInc
                        'reload points with sorted values
                        Points.Clear()
                        For Each CurPnt As KeyValuePair(Of Double, Point3d) In DrvPts : Points.Add(CurPnt.Value) : Next CurPnt
                    End If
                End If
            Case "RasterImage"
                Dim TmpRec As RasterImage = CType(ChkEnt, RasterImage)
                Points = SupExtRasterRef.Corners(TmpRec)
                Points.Add(Points.Item(0))
            Case "Solid"
                Dim TmpSol As Solid = CType(ChkEnt, Solid)
                ' A solid stores its third and fourth corners crosswise, so reading 0, 1, 3, 2
                ' follows the outline and 0 again closes it.
                Points.Add(TmpSol.GetPointAt(0))
                Points.Add(TmpSol.GetPointAt(1))
                Points.Add(TmpSol.GetPointAt(3))
                Points.Add(TmpSol.GetPointAt(2))
                Points.Add(TmpSol.GetPointAt(0))
            Case "Spline"
                Dim TmpSpl As Spline = CType(ChkEnt, Spline)
                If TarSeg = 0.0 Then 'Original Curve Points
                    If TmpSpl.HasFitData Then
                        'include original do fit points
                        For CurIdx As Integer = 0 To TmpSpl.NumFitPoints - 1 : Points.Add(TmpSpl.GetFitPointAt(CurIdx)) : Next CurIdx
                    Else
                        'original approached points from knots values
                        For CurPar As Double = TmpSpl.StartParam To TmpSpl.EndParam : Points.Add(TmpSpl.GetPointAtParameter(CurPar)) : Next CurPar
                    End If
                ElseIf TarSeg <> 0.0 Then 'Approximated Points
                    Dim TotLen As Double = TmpSpl.GetDistanceAtParameter(TmpSpl.EndParam)
                    Dim CurSeg As Double = TotLen / 100.0
                    If TarSeg > 0.0 Then CurSeg = TarSeg
                    Points.Add(TmpSpl.StartPoint)
                    ' The loop stops one step short of the end, which is then added once as
                    ' EndPoint. A negative TarSeg uses 100 equal steps.
                    For CurLen As Double = 0.0 To TotLen - CurSeg Step CurSeg
                        Dim TmpPnt As Point3d = TmpSpl.GetPointAtDist(CurLen)
                        'need to convert XYZ to Point3d
                        Points.Add(New Point3d(TmpPnt.X, TmpPnt.Y, TmpPnt.Z))
                    Next CurLen
                    Points.Add(TmpSpl.EndPoint)
                End If
                ' A closed spline repeats its first point even when only key points were asked
                ' for.
                If TmpSpl.Closed Then Points.Add(Points.Item(0))
            Case "DBText"
                Dim TmpTxt As DBText = CType(ChkEnt, DBText)
                Points.Add(TmpTxt.Position)
        End Select
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function Properties(ByVal ChkEnt As Entity) As Dictionary(Of String, String)
        Dim TmpDic As New SortedDictionary(Of String, String)
        'Get All Property Info
        Dim AllPrp() As Reflection.PropertyInfo = ChkEnt.GetType.GetProperties()
        'Loop Through All Properties
        For Each TmpInf As Reflection.PropertyInfo In AllPrp
            'Provide Standard Exception Capture
            Try
                'Load Name & Value to Dictionary
                TmpDic.Add(TmpInf.Name, TmpInf.GetValue(ChkEnt, Nothing).ToString)
            Catch Ex As Exception
            End Try
        Next TmpInf
        'Transpose to a Standard Dictionary from a Sorted Dictionary
        Properties = New Dictionary(Of String, String)
        For Each TmpPrp As KeyValuePair(Of String, String) In TmpDic
            Properties.Add(TmpPrp.Key, TmpPrp.Value)
        Next TmpPrp
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function PropertyList(ByVal ChkEnt As Entity, Optional ByVal ExcLst As List(Of String) = Nothing) As List(Of Reflection.PropertyInfo)
        Dim TmpLst As New List(Of Reflection.PropertyInfo)(ChkEnt.GetType.GetProperties)
        If ExcLst IsNot Nothing Then
            Dim CurIdx As Integer = 0
            Dim DupLst As New List(Of Integer)
            For Each CurPrp As Reflection.PropertyInfo In TmpLst
                If ExcLst.Contains(CurPrp.Name) Then DupLst.Add(CurIdx)
                CurIdx += 1
            Next CurPrp
            '-------------------- Remove Duplicate Entities -----------------------------
            DupLst.Reverse() 'must remove duplicates starting at the end
            For Each CurIdx In DupLst : TmpLst.RemoveAt(CurIdx) : Next CurIdx
        End If
        Return TmpLst
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function ColorShown(ByVal ChkEnt As Entity) As Integer
        ColorShown = 256 'Initialize
        ' Index 256 means ByLayer, so the layer's colour is reported; a true colour is mapped to
        ' the nearest index colour.
        If ChkEnt.Color.ColorIndex = 256 Then 'Translate entity's layer based color
            Dim LYR As LayerTableRecord = CType(ChkEnt.LayerId.GetObject(OpenMode.ForRead), LayerTableRecord)
            If LYR.Color.ColorMethod = Teigha.Colors.ColorMethod.ByAci Then ColorShown = LYR.Color.ColorIndex Else ColorShown = Teigha.Colors.EntityColor.LookUpAci(LYR.Color.Red, LYR.Color.Green, LYR.Color.Blue)
        Else 'Translate entity's direct color method
            If ChkEnt.Color.ColorMethod = Teigha.Colors.ColorMethod.ByAci Then ColorShown = ChkEnt.Color.ColorIndex Else ColorShown = Teigha.Colors.EntityColor.LookUpAci(ChkEnt.Color.Red, ChkEnt.Color.Green, ChkEnt.Color.Blue)
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function TrueColor(ByVal ChkEnt As Entity) As Drawing.Color
        ' Alpha is applied only when the entity's transparency is by alpha; if reading the alpha
        ' throws, the colour is made fully opaque at 255.
        If ChkEnt.ColorIndex = 256 Then 'Translate to Layer Based Color
            Dim LYR As LayerTableRecord = CType(ChkEnt.LayerId.GetObject(OpenMode.ForRead), LayerTableRecord)
            TrueColor = LYR.Color.ColorValue
            'Determine transparency
            If ChkEnt.Transparency.IsByAlpha Then
                Try
                    TrueColor = Drawing.Color.FromArgb(LYR.Transparency.Alpha, TrueColor.R, TrueColor.G, TrueColor.B)
                Catch Ex As Exception
                    TrueColor = Drawing.Color.FromArgb(255, TrueColor.R, TrueColor.G, TrueColor.B)
                End Try
            End If
        Else 'Translate to Direct Color
            TrueColor = ChkEnt.Color.ColorValue
            'Determine transparency
            If ChkEnt.Transparency.IsByAlpha Then
                Try
                    TrueColor = Drawing.Color.FromArgb(ChkEnt.Transparency.Alpha, TrueColor.R, TrueColor.G, TrueColor.B)
                Catch Ex As Exception
                    TrueColor = Drawing.Color.FromArgb(255, TrueColor.R, TrueColor.G, TrueColor.B)
                End Try
            End If
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function GetElevation(ByVal PrcEnt As Entity) As Double
        GetElevation = 0.0
        If TypeOf (PrcEnt) Is Hatch Then
            Dim TmpHat As Hatch = CType(PrcEnt, Hatch)
            GetElevation = TmpHat.Elevation
        ElseIf TypeOf (PrcEnt) Is Polyline Then
            Dim TmpPly As Polyline = CType(PrcEnt, Polyline)
            GetElevation = TmpPly.Elevation
        ElseIf PrcEnt.GeometricExtents.Depth = 0.0 Then 'works with horizontal items only
            GetElevation = PrcEnt.GeometricExtents.Center.Z
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Sub SetElevation(ByVal PrcEnt As Entity, ByVal NewElv As Double)
        If TypeOf (PrcEnt) Is Hatch Then
            Dim TmpHat As Hatch = CType(PrcEnt, Hatch)
            TmpHat.Elevation = NewElv
        ElseIf TypeOf (PrcEnt) Is Polyline Then
            Dim TmpPly As Polyline = CType(PrcEnt, Polyline)
            TmpPly.Elevation = NewElv
        ElseIf PrcEnt.GeometricExtents.Depth = 0.0 Then
            ' Moves by the difference, so the extents centre ends at NewElv. A centre at Z 5 with
            ' NewElv 2 moves by -3.
            Dim OldElv As Double = PrcEnt.GeometricExtents.Center.Z
            Dim TmpDif As New Vector3d(0.0, 0.0, NewElv - OldElv)
            PrcEnt.TransformBy(Matrix3d.Displacement(TmpDif))
        End If
    End Sub

    <Runtime.CompilerServices.Extension> _
    Public Function Segments(ByVal ChkEnt As Entity) As List(Of Segment)
        Segments = New List(Of Segment) 'Initialize
        If TypeOf (ChkEnt) Is Line Then
            Dim TmpLin As Line = CType(ChkEnt, Line)
            Dim NewSeg As New Segment
            NewSeg.BegPnt = TmpLin.StartPoint
            NewSeg.EndPnt = TmpLin.EndPoint
            Segments.Add(NewSeg)
        ElseIf TypeOf (ChkEnt) Is Polyline Then
            Dim TmpPly As Polyline = CType(ChkEnt, Polyline)
            Dim BegIdx As Integer
            Dim EndIdx As Integer
            ' A closed polyline gets an extra segment from the last vertex back to the first,
            ' using the last vertex's bulge. Four vertices give 4 segments when closed and 3 when
            ' open.
            For CurIdx As Integer = 0 To CInt(IIf(TmpPly.Closed, TmpPly.NumberOfVertices - 1, TmpPly.NumberOfVertices - 2))
                If CurIdx < TmpPly.NumberOfVertices - 1 Then
                    BegIdx = CurIdx
                    EndIdx = CurIdx + 1
                Else
                    BegIdx = TmpPly.NumberOfVertices - 1
                    EndIdx = 0
                End If
                Dim NewSeg As New Segment
                NewSeg.BegPnt = TmpPly.GetPoint3dAt(BegIdx)
                NewSeg.EndPnt = TmpPly.GetPoint3dAt(EndIdx)
                NewSeg.BulFac = TmpPly.GetBulgeAt(BegIdx)
                Segments.Add(NewSeg)
            Next CurIdx
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Sub AddAllowed(ByRef SelOpt As PromptEntityOptions)
        SelOpt.AddAllowedClass(GetType(Dimension), True)
        SelOpt.AddAllowedClass(GetType(Leader), True) 'only important in lisp
        SelOpt.AddAllowedClass(GetType(MLeader), True) 'only important in lisp
        SelOpt.AddAllowedClass(GetType(MText), True)
        SelOpt.AddAllowedClass(GetType(DBText), True)
    End Sub

    <Runtime.CompilerServices.Extension> _
    Public Function HasText(ByVal AnnEnt As Entity) As Boolean
        If TypeOf (AnnEnt) Is AttributeReference Then
            Return True
        ElseIf TypeOf (AnnEnt) Is Dimension Then
            Return True 'all Dimension types inherit FROM rxDimension
        ElseIf TypeOf (AnnEnt) Is Leader Then
            Return True 'Leader directly has MText "Input"!
        ElseIf TypeOf (AnnEnt) Is MText Then
            Return True
        ElseIf TypeOf (AnnEnt) Is DBText Then
            Return True 'no interface BaseObjs inherit FROM rxDBText
        ElseIf TypeOf (AnnEnt) Is FeatureControlFrame Then
            Return True
        ElseIf TypeOf (AnnEnt) Is MLeader Then
            Return True
        End If
        Return False 'if you didn't return yet then no text found!
    End Function

    ''' <summary>
    ''' The plain text of an annotation entity (the types HasText accepts), "" for any other. With
    ''' OneLin True the line breaks become spaces, for a one-line value.
    ''' </summary>
    Public Function GetText(ByVal AnnEnt As Entity, ByVal OneLin As Boolean) As String
        Dim RetStr As String = ""
        If TypeOf (AnnEnt) Is DBText Then
            RetStr = CType(AnnEnt, DBText).TextString 'AttributeReference inherits FROM DBText
        ElseIf TypeOf (AnnEnt) Is Dimension Then
            RetStr = CType(AnnEnt, Dimension).DimensionText
        ElseIf TypeOf (AnnEnt) Is Leader Then
            Dim AnnOid As ObjectId = CType(AnnEnt, Leader).Annotation
            If Not AnnOid.IsNull AndAlso TypeOf (AnnOid.GetObject(OpenMode.ForRead)) Is MText Then
                RetStr = CType(AnnOid.GetObject(OpenMode.ForRead), MText).Text
            End If
        ElseIf TypeOf (AnnEnt) Is MText Then
            RetStr = CType(AnnEnt, MText).Text
        ElseIf TypeOf (AnnEnt) Is FeatureControlFrame Then
            RetStr = CType(AnnEnt, FeatureControlFrame).Text
        ElseIf TypeOf (AnnEnt) Is MLeader Then
            If CType(AnnEnt, MLeader).ContentType = ContentType.MTextContent Then RetStr = CType(AnnEnt, MLeader).MText.Text
        End If
        If RetStr Is Nothing Then RetStr = ""
        If OneLin Then RetStr = RetStr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        Return RetStr
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Sub Update(ByVal ChkEnt As Entity)
        'just displace no transform as it maybe faster
        Dim NewVec As New Vector3d(0, 0, 0)
        ' A zero move leaves the geometry as it is and only puts the entity through a change, so
        ' it must be open for write.
        ChkEnt.TransformBy(Matrix3d.Displacement(NewVec))
    End Sub

#End Region

#Region "Function-Extended XDATA - Directly work with XDATA attached to Entity"

    <Runtime.CompilerServices.Extension> _
    Public Sub XdataDelete(ByRef PrcEnt As Entity, ByVal AppNam As String)
        If Not PrcEnt.IsWriteEnabled Then PrcEnt.UpgradeOpen()
        ' A buffer holding only the application name clears that application's XData and leaves
        ' other applications' data on the entity.
        PrcEnt.XData = New ResultBuffer(New TypedValue(1001, AppNam))
    End Sub

    <Runtime.CompilerServices.Extension> _
    Public Function XdataGet(ByVal PrcEnt As Entity, ByVal AppNam As String, ByRef RetTyp As Array, ByRef RetDat As Array) As Boolean
        If PrcEnt.XdataNames.Contains(AppNam) Then
            Dim TmpArr As Array = PrcEnt.GetXDataForApplication(AppNam).AsArray
            If TmpArr.Length > 0 Then
                Dim CurInc As Integer = 0
                Dim TmpT() As Short
                Dim TmpD() As Object
                ReDim TmpT(TmpArr.Length - 1)
                ReDim TmpD(TmpArr.Length - 1)
                For Each CurObj As Object In TmpArr
                    Dim CurTyp As TypedValue = CType(CurObj, TypedValue)
                    TmpT(CurInc) = CurTyp.TypeCode
                    TmpD(CurInc) = CurTyp.Value
                    CurInc += 1
                Next CurObj
                RetTyp = TmpT : RetDat = TmpD
                Return (True)
            End If
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function XdataNames(ByRef PrcEnt As Entity) As List(Of String)
        XdataNames = New List(Of String)
        If PrcEnt.XData IsNot Nothing Then
            Dim TmpRbe As ResultBufferEnumerator = PrcEnt.XData.GetEnumerator
            Do While TmpRbe.MoveNext
                Dim CurTyp As TypedValue = TmpRbe.Current
                ' Code 1001 starts each application's block, so every name appears once per block.
                If CurTyp.TypeCode = 1001 Then XdataNames.Add(CurTyp.Value.ToString)
            Loop
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function XdataSet(ByRef PrcEnt As Entity, ByVal AddTyp As Array, ByVal AddDat As Array) As Boolean
        XdataSet = False 'Initialize
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Try
            'test if RegAppTable has entry
            Using RatTbl As RegAppTable = ActTrn.GetObject(SupExtDatabase.ActDbs.RegAppTableId, OpenMode.ForWrite)
                'register application name when missing
                If RatTbl.Has(AddDat(0)) = False Then
                    Using NewItm As New RegAppTableRecord
                        NewItm.Name = CStr(AddDat(0))
                        RatTbl.Add(NewItm)
                        ActTrn.AddNewlyCreatedDBObject(NewItm, True)
                    End Using
                End If
                'have entry so load extended data to entity
                Using XdaRbe As New ResultBuffer
                    For CurInc As Integer = 0 To UBound(AddTyp, 1)
                        XdaRbe.Add(New TypedValue(CInt(AddTyp(CurInc)), AddDat(CurInc)))
                    Next CurInc
                    'commit xdata load to entity
                    PrcEnt.XData = XdaRbe
                End Using
                XdataSet = True
            End Using
        Catch Ex As Exception
            XdataSet = False
        End Try
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function GetExtended(ByVal PrcEnt As Entity, Optional ByVal AppNam As String = "DSMW_XDATA") As Dictionary(Of String, String)
        GetExtended = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim RawBuf As Object = PrcEnt.GetXDataForApplication(AppNam)
        If RawBuf IsNot Nothing Then
            Dim RawArr As Array = CType(RawBuf.AsArray, Array)
            If RawArr.Length > 0 Then
                For Each RawTyp As TypedValue In RawArr
                    If RawTyp.TypeCode = 1000 Then 'data
                        Dim CurTxt As String = CType(RawTyp.Value, String)
                        ' Each 1000 string holds key, ¦ and value, split at the first ¦.
                        ' "Width¦12" gives Width = 12. A string with no ¦, or with ¦ first, is
                        ' skipped.
                        Dim PosNum As Integer = CurTxt.IndexOf("¦")
                        If PosNum > 0 Then
                            Dim CurKey As String = CurTxt.Substring(0, PosNum)
                            Dim NewVal As String = CurTxt.Substring(PosNum + 1)
                            ' Keys are matched without regard to case, and the first entry for a
                            ' key wins.
                            If Not GetExtended.ContainsKey(CurKey) Then
                                GetExtended.Add(CurKey, NewVal)
                            End If
                        End If
                    End If
                Next RawTyp
            End If
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function SetExtended(ByRef PrcEnt As Entity, ByVal SetDic As Dictionary(Of String, String), Optional ByVal AppNam As String = "DSMW_XDATA") As Boolean
        SetExtended = False '-- initialize
        ' An empty dictionary writes nothing and returns False.
        If SetDic.Count > 0 Then 'only attempt of we have something to write
            'ensure our typed value is registered
            Using RegTbl As RegAppTable = CType(SupExtDatabase.ActDbs.RegAppTableId.GetObject(OpenMode.ForWrite), RegAppTable)
                If Not RegTbl.Has(AppNam) Then : Using RegRcd As New RegAppTableRecord
                        RegRcd.Name = AppNam : RegTbl.Add(RegRcd) : SupExtEditor.ActTrn.AddNewlyCreatedDBObject(RegRcd, True)
                    End Using : End If
            End Using
            'complete xdata load process
            Using RawBuf As New ResultBuffer
                RawBuf.Add(New TypedValue(1001, AppNam)) 'key value needed for below
                For Each CurPrm As KeyValuePair(Of String, String) In SetDic
                    ' A ¦ inside a key does not survive a round trip: key "a¦b" with value "c"
                    ' reads back as key "a" with value "b¦c".
                    Dim CurStr As String = CurPrm.Key & "¦" & CurPrm.Value
                    RawBuf.Add(New TypedValue(1000, CurStr)) '1000=string 
                Next CurPrm
                If Not PrcEnt.IsWriteEnabled Then PrcEnt.UpgradeOpen() 'asusre entity can have XDATA applied
                ' The whole buffer replaces any earlier data stored under AppNam.
                PrcEnt.XData = RawBuf : SetExtended = True 'Load Data & Mark as Complete
            End Using
        End If
    End Function

#End Region

#Region "Function-Extended XRECORD - Directly work with the Xrecord attahed to Entity"

    <Runtime.CompilerServices.Extension> _
    Public Function XRecordGet(ByRef PrcEnt As Entity, ByVal DicKey As String) As ResultBuffer
        ' Nothing is returned when the entity has no extension dictionary or no record under
        ' DicKey.
        XRecordGet = Nothing
        Dim ExtOid As ObjectId = PrcEnt.ExtensionDictionary
        If ExtOid.IsValid Then
            Dim ExtDic As DBDictionary = ExtOid.GetObject(OpenMode.ForRead)
            If ExtDic.Contains(DicKey) Then
                XRecordGet = CType(CType(ExtDic(DicKey), ObjectId).GetObject(OpenMode.ForRead), Xrecord).Data
            End If
        End If
    End Function

    <Runtime.CompilerServices.Extension> _
    Public Function XRecordSet(ByRef PrcEnt As Entity, ByVal DicKey As String, ByVal ResBuf As ResultBuffer) As Boolean
        XRecordSet = False 'Initialize
        If DotNetSupp.GenStrings.IsValid(DicKey) Then
            Dim ExtOid As ObjectId = PrcEnt.ExtensionDictionary
            If ExtOid.IsNull Then
                ' Creating the dictionary needs the entity open for write.
                PrcEnt.CreateExtensionDictionary() : ExtOid = PrcEnt.ExtensionDictionary
            End If
            Dim ExtDic As DBDictionary = CType(ExtOid.GetObject(OpenMode.ForWrite), DBDictionary)
            ' An existing record under DicKey is left unchanged, and True is still returned.
            If Not ExtDic.Contains(DicKey) Then : Dim NewXrc As New Xrecord
                NewXrc.Data = ResBuf : ExtDic.SetAt(DicKey, NewXrc)
                SupExtEditor.ActTrn.AddNewlyCreatedDBObject(NewXrc, True)
            End If
            XRecordSet = True
        End If
    End Function

#End Region

#Region "Function-Extents Related Extensions"

    <Runtime.CompilerServices.Extension> _
    Public Function Extents(ByVal ChkLst As List(Of Entity)) As Extents3d
        ' An empty list returns the default extents unchanged.
        Extents = New Extents3d() 'Initialize
        For Each CurEnt As Entity In ChkLst : Extents.AddExtents(CurEnt.GeometricExtents) : Next CurEnt
    End Function

#End Region

End Module
