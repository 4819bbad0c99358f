' Edits survey point block references in the active drawing: it changes their layer, rotation or
' scale, renumbers them, rotates them, or scales their coordinates about a base point. Each
' command picks points through Points.SelectPoints or Points.GetAll, then prompts in the editor.
' Most answers are read from GenRegistry under the MapWorks key as defaults and written back for
' the next run. Changes happen inside a transaction on the active database. A prompt that ends
' with any status other than OK ends that branch with no edits, yet the transaction is still
' committed.
Imports System.Collections.Generic
Imports System.Text
Imports Teigha.BoundaryRepresentation
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors
Imports DotNetSupp

Partial Public Module PntCmdUtils
#Region "Point Editing"
    ''' <summary>
    ''' Applies one chosen property (layer, rotation or uniform scale) to every selected point's
    ''' block reference, all within one transaction.
    ''' </summary>
    Public Sub Properties()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' The transaction is opened before selection, so every GetObject call in the branches
        ' below runs under it and becomes permanent at the Commit at the end.
        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
            ' An empty selection skips all prompts and only the commit runs.
            Dim Pnts As List(Of SurveyPoint) = Points.SelectPoints("")
            If Pnts.Count > 0 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & Pnts.Count.ToString & ") Points Selected.", True)
                Dim ProOpt As IntelliCAD.EditorInput.PromptKeywordOptions = New IntelliCAD.EditorInput.PromptKeywordOptions("" & vbCrLf & "DS> Property Option:")
                ProOpt.Keywords.Add("Layer")
                ProOpt.Keywords.Add("Rotation")
                ProOpt.Keywords.Add("Scale")
                ' The last keyword used is the default, and Rotation is the fallback when nothing
                ' has been stored yet.
                ProOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "PrpOpt", "Rotation"))
                Dim ProRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(ProOpt)
                If ProRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    ' The top-level choice is saved before its sub-prompts run, so it is
                    ' remembered even if a later prompt is cancelled.
                    GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "PrpOpt", ProRes.StringResult)
                    Select Case ProRes.StringResult
                        Case "Layer"
                            Dim LayOpt As IntelliCAD.EditorInput.PromptStringOptions = New IntelliCAD.EditorInput.PromptStringOptions("" & vbCrLf & "DS> New Layer: ")
                            LayOpt.DefaultValue = CStr(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "LayNam", "Points"))
                            Dim LayRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetString(LayOpt)
                            If LayRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "LayNam", LayRes.StringResult)
                                ' The layer named by the user is passed to LayerAdd, and the
                                ' returned id is assigned to each point below; every selected
                                ' block moves to that one layer.
                                Dim LayId As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayRes.StringResult, -1)
                                For Each Pnt As SurveyPoint In Pnts
                                    ' Each point's ObjectId is opened for write and cast to
                                    ' BlockReference, so the selection is expected to hold only
                                    ' block-based points.
                                    CType(Pnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference).LayerId = LayId
                                Next
                            End If
                        Case "Rotation"
                            Dim RotOpt As IntelliCAD.EditorInput.PromptKeywordOptions = New IntelliCAD.EditorInput.PromptKeywordOptions("" & vbCrLf & "DS> Rotation Method:")
                            RotOpt.Keywords.Add("Absolute")
                            RotOpt.Keywords.Add("Linework")
                            RotOpt.Keywords.Add("Relative")
                            RotOpt.Keywords.Add("Twisthorz")
                            RotOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotOpt", "Absolute"))
                            Dim RotRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(RotOpt)
                            If RotRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotOpt", RotRes.StringResult)
                                Select Case RotRes.StringResult
                                    Case "Absolute"
                                        Dim RotAbs As IntelliCAD.EditorInput.PromptDoubleOptions = New IntelliCAD.EditorInput.PromptDoubleOptions("" & vbCrLf & "DS> Rotation (Azimuth)")
                                        RotAbs.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotAbs", 90.0R))
                                        Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(RotAbs)
                                        If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                            ' The azimuth entered is converted once, outside the
                                            ' loop, into the math-angle form that is compared with
                                            ' and subtracted from each block's Rotation.
                                            Dim dblRot As Double = GenMath.Azimuth2Math(DblRes.Value)
                                            GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotAbs", DblRes.Value)
                                            For Each Pnt As SurveyPoint In Pnts
                                                Dim BlkRef As BlockReference = CType(Pnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference)
                                                ' Blocks already within 0.0001 of the target are
                                                ' left untouched. Others turn by the difference:
                                                ' with Rotation 0.3 and a target of 1.0, dblAngle is
                                                ' 0.7 and the block ends at 1.0.
                                                If Not GenDouble.FuzzEqual(BlkRef.Rotation, dblRot, 0.0001) Then
                                                    Dim dblAngle As Double = dblRot - BlkRef.Rotation 'Rotation in Radian
                                                    ' Rotating about the Z axis through the block's own
                                                    ' insertion point changes its orientation without
                                                    ' moving its position.
                                                    BlkRef.TransformBy(Matrix3d.Rotation(dblAngle, New Vector3d(0, 0, 1), BlkRef.Position))
                                                End If
                                            Next
                                        End If
                                    Case "Linework"
                                        Dim SelRot As IntelliCAD.EditorInput.PromptEntityOptions = New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Linear Object: ")
                                        SelRot.SetRejectMessage(vbLf & "DS> Selection Error !")
                                        Dim EntRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(SelRot)
                                        If EntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                            Dim ObjID As ObjectId = EntRes.ObjectId
                                            ' The picked entity is read as a Curve, and every
                                            ' selected point takes its direction from this single
                                            ' curve.
                                            Dim Crv As Curve = TryCast(ObjID.GetObject(OpenMode.ForRead), Teigha.DatabaseServices.Curve)
                                            For Each Pnt As SurveyPoint In Pnts
                                                ' The direction is sampled at each point's location
                                                ' with a 0.01 tolerance. Points that yield NaN are
                                                ' skipped and keep their current rotation.
                                                Dim dblDir As Double = SupExtCurve.DirectionAtPoint(Crv, Pnt.Location, 0.01)
                                                If Not Double.IsNaN(dblDir) Then
                                                    ObjID = Pnt.ObjectId
                                                    Dim BlkRef As BlockReference = DirectCast(ObjID.GetObject(OpenMode.ForWrite), BlockReference)
                                                    ' The curve direction is treated as an azimuth,
                                                    ' converted to a math angle, and reduced by the
                                                    ' current rotation, so the block ends aligned with
                                                    ' the curve.
                                                    Dim dblAngle As Double = GenMath.Azimuth2Math(dblDir) - BlkRef.Rotation
                                                    BlkRef.TransformBy(Matrix3d.Rotation(dblAngle, New Vector3d(0, 0, 1), BlkRef.Position))
                                                End If
                                            Next
                                        End If
                                    Case "Relative"
                                        Dim RotRel As IntelliCAD.EditorInput.PromptDoubleOptions = New IntelliCAD.EditorInput.PromptDoubleOptions("" & vbCrLf & "DS> Rotation Angle")
                                        RotRel.AllowZero = False
                                        RotRel.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "RotRel", 90.0R))
                                        Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(RotRel)
                                        If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                            GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "RotRel", DblRes.Value)
                                            For Each Pnt As SurveyPoint In Pnts
                                                Dim BlkRef As BlockReference = DirectCast(Pnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference)
                                                ' The entered degrees go through Deg2Rad and then
                                                ' GenDouble.Inverted, and the result turns each
                                                ' block by the same amount from its current
                                                ' rotation; no absolute target is used here.
                                                Dim dblAngle As Double = GenDouble.Inverted(GenMath.Deg2Rad(DblRes.Value))
                                                BlkRef.TransformBy(Matrix3d.Rotation(dblAngle, New Vector3d(0, 0, 1), BlkRef.Position))
                                            Next
                                        End If
                                    Case "Twisthorz"
                                        ' VIEWTWIST is read once and applies to all points.
                                        Dim twTwist As Double = CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWTWIST"), Double)
                                        For Each Pnt As SurveyPoint In Pnts
                                            Dim BlkRef As BlockReference = CType(Pnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference)
                                            ' Adding this angle to the current rotation leaves the
                                            ' block at minus the view twist. For example, with
                                            ' Rotation 0.5 and twist 0.2, dblAngle is -0.7 and the
                                            ' block ends at -0.2, so it reads level in the twisted
                                            ' view.
                                            Dim dblAngle As Double = -BlkRef.Rotation - twTwist
                                            BlkRef.TransformBy(Matrix3d.Rotation(dblAngle, New Vector3d(0, 0, 1), BlkRef.Position))
                                        Next
                                End Select
                            End If
                        Case "Scale"
                            Dim SclFac As IntelliCAD.EditorInput.PromptDoubleOptions = New IntelliCAD.EditorInput.PromptDoubleOptions("" & vbCrLf & "DS> Scale Factor:")
                            SclFac.AllowZero = False
                            SclFac.AllowNegative = False
                            ' Zero and negative factors are refused by the prompt, so each block
                            ' is scaled by a positive factor, defaulting to 0.5.
                            SclFac.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "PntEdtPrp", "SclFac", 0.5))
                            Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(SclFac)
                            If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                GenRegistry.RegPutValue("MapWorks", "PntEdtPrp", "SclFac", DblRes.Value)
                                Dim dblScale As Double = GenMath.Azimuth2Math(DblRes.Value)
                                For Each Pnt As SurveyPoint In Pnts
                                    Dim BlkRef As BlockReference = CType(Pnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference)
                                    ' Scaling is uniform about each block's own position, so point
                                    ' locations stay put and only the symbol size changes.
                                    BlkRef.TransformBy(Matrix3d.Scaling(DblRes.Value, BlkRef.Position))
                                Next
                            End If
                    End Select
                End If
            End If
            ' Commit runs on every path, including cancelled prompts, in which case nothing was
            ' modified.
            TR.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Renames point numbers by one of three schemes and then writes each new number into the
    ''' matching attributes of the renamed blocks.
    ''' </summary>
    Public Sub Renumber()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... ", False)
            ' All points are gathered even for the Increment and Sequential options, because their
            ' names feed the collision list below.
            Dim Pnts As List(Of SurveyPoint) = Points.GetAll()
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Points ... Done.", True)
            ' This snapshot of every existing point name is taken before any renaming and is not
            ' updated as points change; the collision tests in Increment and Sequential compare
            ' against it.
            Dim pntList As List(Of String) = New List(Of String)
            For Each Pnt As SurveyPoint In Pnts
                pntList.Add(Pnt.Point)
            Next
            Dim RenOpt As IntelliCAD.EditorInput.PromptKeywordOptions = New IntelliCAD.EditorInput.PromptKeywordOptions("" & vbCrLf & "DS> Renumber Option ")
            RenOpt.Keywords.Add("Database")
            RenOpt.Keywords.Add("Increment")
            RenOpt.Keywords.Add("Sequential")
            ' Database is the fallback when no option has been stored yet.
            RenOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "PntEdtRen", "DefOpt", "Database"))
            Dim RenRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(RenOpt)
            Dim ptList As List(Of SurveyPoint) = New List(Of SurveyPoint)
            If RenRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                GenRegistry.RegPutValue("MapWorks", "PntEdtRen", "DefOpt", RenRes.StringResult)
                Select Case RenRes.StringResult
                    Case "Database"
                        Dim StartNumber As IntelliCAD.EditorInput.PromptIntegerOptions = New IntelliCAD.EditorInput.PromptIntegerOptions("" & vbCrLf & "DS> Starting Number: ")
                        StartNumber.AllowZero = False
                        StartNumber.AllowNegative = False
                        StartNumber.DefaultValue = 1
                        StartNumber.UseDefaultValue = True
                        Dim IntRes As IntelliCAD.EditorInput.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(StartNumber)
                        If IntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            ' Numbers every point in the order Points.GetAll returned them,
                            ' starting at the given value, with no collision test. For example,
                            ' start 1 over three points gives 1, 2, 3.
                            Dim Index As Integer = IntRes.Value
                            For Each pt As SurveyPoint In Pnts
                                pt.Point = Index.ToString
                                ptList.Add(pt)
                                Index += 1
                            Next
                        End If
                    Case "Increment"
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
                        Dim selectedPnts As List(Of SurveyPoint) = Points.SelectPoints("")
                        If selectedPnts.Count > 0 Then
                            Dim Increment As IntelliCAD.EditorInput.PromptIntegerOptions = New IntelliCAD.EditorInput.PromptIntegerOptions("" & vbCrLf & "DS> Amount to add (- to subtract): ")
                            Increment.AllowZero = False
                            Increment.AllowNegative = True
                            Dim IntRes As IntelliCAD.EditorInput.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(Increment)
                            If IntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                Dim IncVal As Integer = IntRes.Value
                                If IncVal <> 0 Then
                                    Dim found As Boolean = False
                                    For Each objPt As SurveyPoint In selectedPnts
                                        ' The current name goes through GenStrings.ToInteger and
                                        ' then has the signed amount added, so 15 with -5 becomes
                                        ' 10.
                                        Dim ptNum As Integer = GenStrings.ToInteger(objPt.Point) + IncVal
                                        Dim ptStr As String = ptNum.ToString
                                        ' A new number already held by any point in the snapshot
                                        ' is not applied. That point keeps its name, and a single
                                        ' warning is echoed after the loop.
                                        If Not pntList.Contains(ptStr) Then
                                            objPt.Point = ptStr
                                            ptList.Add(objPt)
                                        Else
                                            found = True
                                        End If
                                    Next
                                    If found Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to renumber one or more points !!!", True)
                                End If
                            End If
                        End If

                    Case "Sequential"
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points to Process ...", True)
                        Dim selectedPnts As List(Of SurveyPoint) = Points.SelectPoints("")
                        If selectedPnts.Count > 0 Then
                            Dim StartNumber As IntelliCAD.EditorInput.PromptIntegerOptions = New IntelliCAD.EditorInput.PromptIntegerOptions("" & vbCrLf & "DS> Starting Number: ")
                            StartNumber.AllowZero = False
                            StartNumber.AllowNegative = False
                            StartNumber.DefaultValue = 1
                            StartNumber.UseDefaultValue = True
                            Dim IntRes As IntelliCAD.EditorInput.PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(StartNumber)
                            If IntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                Dim Index As Integer = IntRes.Value
                                Dim found As Boolean = False
                                For Each objPt As SurveyPoint In selectedPnts
                                    ' Index moves on even when a number is refused, so refused
                                    ' numbers are consumed. For example, starting at 5 with an
                                    ' existing point 6, the first point gets 5, the second is
                                    ' skipped and the third gets 7.
                                    Dim ptnum As String = Index.ToString
                                    If Not pntList.Contains(ptnum) Then
                                        objPt.Point = ptnum
                                        ptList.Add(objPt)
                                    Else
                                        found = True
                                    End If
                                    ' Index increases once per selected point, whether or not that
                                    ' point was renamed.
                                    Index += 1
                                Next
                                If found Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unable to renumber one or more points !!!", True)
                            End If
                        End If
                End Select
            End If
            If ptList.Count > 0 Then
                ' Only attributes whose tag, in upper case, appears in this comma-separated list
                ' receive the new number. List entries are compared as stored, so only upper-case
                ' names in PntAttNam can match.
                Dim Atts As List(Of String) = New List(Of String)(MapDefault.PntAttNam.Split(","c))
                For Each objPt As SurveyPoint In ptList
                    Dim objID As ObjectId = objPt.ObjectId
                    If objID.IsValid Then
                        objID = objPt.ObjectId
                        Dim ObjBlk As BlockReference = DirectCast(objID.GetObject(OpenMode.ForWrite), BlockReference)
                        For Each attID As ObjectId In ObjBlk.AttributeCollection
                            objID = attID
                            Dim oRef As AttributeReference = DirectCast(objID.GetObject(OpenMode.ForWrite), AttributeReference)
                            ' Each matching attribute of the block gets the point's new Point
                            ' value, so a block may have several attributes updated.
                            If Atts.Contains(oRef.Tag.ToUpper) Then
                                oRef.TextString = objPt.Point
                            End If
                        Next
                    End If
                Next
            End If
            TR.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Rotates selected points either by snapping to nearby geometry plus an offset angle, or by
    ''' the offset angle alone relative to their current rotation.
    ''' </summary>
    Public Sub Rotate()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim cmdName As String = "PntEdtRot"
        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Points ...", True)
            Dim Pnts As List(Of SurveyPoint) = Points.SelectPoints("")
            If Pnts.Count > 0 Then
                Dim GeoOpt As IntelliCAD.EditorInput.PromptKeywordOptions = New IntelliCAD.EditorInput.PromptKeywordOptions("" & vbCrLf & "DS> Snap Rotate To Geometry:")
                GeoOpt.Keywords.Add("Yes")
                GeoOpt.Keywords.Add("No")
                GeoOpt.AllowNone = True
                ' With no stored answer the default is No. AllowNone lets a plain Enter be
                ' accepted.
                GeoOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", cmdName, "SnpGeo", "No"))
                Dim StrRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(GeoOpt)
                If StrRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    Dim AngOpt As IntelliCAD.EditorInput.PromptDoubleOptions = New IntelliCAD.EditorInput.PromptDoubleOptions("" & vbCrLf & "DS> Relative Rotation Angle:")
                    AngOpt.DefaultValue = 0.0
                    Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(AngOpt)
                    If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        ' The Yes/No choice is stored only after the angle prompt succeeds; the
                        ' angle itself is not stored and always defaults to 0.
                        GenRegistry.RegPutValue("MapWorks", cmdName, "SnpGeo", StrRes.StringResult)
                        For Each Pnt As SurveyPoint In Pnts
                            Dim Ent As Entity = CType(Pnt.ObjectId.GetObject(OpenMode.ForWrite), Entity)
                            ' With "Yes" the point snaps to geometry plus the angle. With "No" the
                            ' point is rotated by the angle alone.
                            If StrRes.StringResult = "Yes" Then
                                ' The nearest snap is taken at the point's location, and then the
                                ' endpoint snap from that spot; the line between the two gives the
                                ' geometry direction.
                                Dim ptNea As Point3d = SupExtEditor.ActEdt.Snap("_NEA", Pnt.Location)
                                Dim ptEnd As Point3d = SupExtEditor.ActEdt.Snap("_END", ptNea)
                                Dim dblAng As Double = GenConvert.Rad2Deg(SupExtMath.AngleMath(ptNea, ptEnd))
                                ' AngleMath gives radians: it is taken to degrees, the unit of the
                                ' user angle, before the total is converted back to radians.
                                dblAng += DblRes.Value
                                ' In the Yes branch the rotation is set outright through
                                ' Points.SetRotation rather than added to the block's current
                                ' rotation.
                                Points.SetRotation(Pnt, GenDouble.ToRadians(dblAng))
                            Else
                                Dim BlkRef As BlockReference = CType(Ent, BlockReference)
                                ' In the No branch the block turns about its insertion point by
                                ' the entered angle, adding to whatever rotation it already had.
                                BlkRef.TransformBy(Matrix3d.Rotation(GenDouble.ToRadians(DblRes.Value), New Vector3d(0, 0, 1), BlkRef.Position))
                            End If
                        Next
                    End If
                End If
            End If
            TR.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Scales the plan coordinates, and optionally the elevations, of the selected points about a
    ''' chosen base point, then writes them back through Points.Update.
    ''' </summary>
    Public Sub Scale()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' Selection and all prompts run before any transaction, which is opened only once every
        ' answer is known.
        Dim Pnts As List(Of SurveyPoint) = Points.SelectPoints("")
        If Pnts.Count > 0 Then
            Dim BasOpt As IntelliCAD.EditorInput.PromptPointOptions = New IntelliCAD.EditorInput.PromptPointOptions("" & vbCrLf & "DS> Base Point:")
            BasOpt.AllowArbitraryInput = True
            Dim PntRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(BasOpt)
            If PntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                Dim SclFac As IntelliCAD.EditorInput.PromptDoubleOptions = New IntelliCAD.EditorInput.PromptDoubleOptions("" & vbCrLf & "DS> Scale Factor:")
                SclFac.AllowZero = False
                SclFac.AllowNegative = False
                ' The prompt refuses zero and negative factors. The factor and the elevation
                ' choice are saved together only after both prompts succeed.
                SclFac.DefaultValue = CDbl(GenRegistry.RegGetValue("MapWorks", "PntEdtScl", "SclFac", 3.2808))
                Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(SclFac)
                If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    Dim ElvOpt As IntelliCAD.EditorInput.PromptKeywordOptions = New IntelliCAD.EditorInput.PromptKeywordOptions("" & vbCrLf & "DS> Scale Elevations")
                    ElvOpt.Keywords.Add("Yes")
                    ElvOpt.Keywords.Add("No")
                    ElvOpt.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", "PntEdtScl", "SclElv", "No"))
                    Dim StrRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(ElvOpt)
                    If StrRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Dim ptOrg As Point3d = PntRes.Value
                        Dim dblFac As Double = DblRes.Value
                        Dim strElv As String = StrRes.StringResult
                        GenRegistry.RegPutValue("MapWorks", "PntEdtScl", "SclElv", strElv)
                        GenRegistry.RegPutValue("MapWorks", "PntEdtScl", "SclFac", dblFac)
                        ' Coordinates are changed on the SurveyPoint objects first and pushed to
                        ' the drawing by a single Points.Update call inside this transaction.
                        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            For Each Pnt As SurveyPoint In Pnts
                                ' Each coordinate is moved away from the base by the factor. For
                                ' example, base X 100 with point X 110 and factor 2 gives 100 + 10
                                ' × 2 = 120, and a point on the base stays where it is.
                                Pnt.Northing = ptOrg.Y + (Pnt.Northing - ptOrg.Y) * dblFac
                                Pnt.Easting = ptOrg.X + (Pnt.Easting - ptOrg.X) * dblFac
                                If strElv.ToUpper = "YES" Then
                                    Pnt.Elevation = ptOrg.Z + (Pnt.Elevation - ptOrg.Z) * dblFac
                                End If
                            Next
                            ' Update receives the whole list at once, after every point's
                            ' coordinates have been recomputed.
                            Points.Update(Pnts)
                            TR.Commit()
                        End Using
                    End If
                End If
            End If
        End If
    End Sub
#End Region
End Module
