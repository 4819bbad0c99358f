' Provides a drag jig that draws a line from a point on a reference curve to where a sloped ray
' meets a named surface, plus a command that thins the vertices of selected figures. The caller
' must set PrjCrvObj, PrjCrvFlt, PrjUseSlp and PrjSurNam before calling Run. Each cursor move runs
' Sampler to compute the points, Update copies them onto the line, and Run clears the status text
' afterwards. VertexWeed gathers a selection and three values, saves the values as defaults, and
' rewrites each multi-point figure in one transaction.
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices.Core
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Public Class ProjectJig
    Inherits EntityJig
    ''' <summary>
    ''' The cursor is projected onto PrjCrvFlt, and that parameter is then evaluated on PrjCrvObj,
    ''' so both curves must share a parameterization for the reference point to line up.
    ''' </summary>
    Public PrjCrvObj As Curve
    Public PrjCrvFlt As Curve
    ''' <summary>
    ''' Holds the last cursor position processed, so a repeated sample skips the surface
    ''' intersection work.
    ''' </summary>
    Public PrjLstPnt As Point3d
    Public PrjRefPnt As Point3d
    Public PrjRefFlt As Point3d
    Public PrjRefPrm As Double = 0
    Public PrjUsePnt As Point3d
    ''' <summary>
    ''' Percent grade applied to the cursor distance: at 20 units and a slope of 5, the trial height
    ''' rises 20 × 5 / 100 = 1 unit.
    ''' </summary>
    Public PrjUseSlp As Double = 0
    Public PrjSurNam As String
    Public PrjCurPnt As Point3d
    ''' <summary>
    ''' Holds the last position reported to the drag loop, which decides between NoChange and OK.
    ''' </summary>
    Public PrjCurPos As New Point3d
    '==================================================================================================
    '==================================================================================================
    Public Sub New(ByVal LinObj As Line)
        MyBase.New(LinObj)
    End Sub
    ''' <summary>
    ''' PrjUsePnt keeps its previous value when no surface hit is found, so the line stays at the
    ''' last valid end point.
    ''' </summary>
    Protected Overrides Function Update() As Boolean
        CType(Entity, Line).StartPoint = PrjRefPnt
        CType(Entity, Line).EndPoint = PrjUsePnt
        Return True
    End Function
    Protected Overrides Function Sampler(ByVal JigPmt As JigPrompts) As SamplerStatus
        Dim PnrOpt As New JigPromptPointOptions("" & vbLf & "DS> Direction (Pick to Add)")
        PnrOpt.BasePoint = TryCast(Me.Entity, Line).StartPoint '<--- For Vector Display
        PnrOpt.UseBasePoint = True '<--- For Vector Display
        PnrOpt.UserInputControls = UserInputControls.GovernedByOrthoMode Or UserInputControls.NullResponseAccepted Or UserInputControls.Accept3dCoordinates Or UserInputControls.InitialBlankTerminatesInput '1155
        Dim PntRes As PromptPointResult = JigPmt.AcquirePoint(PnrOpt)
        ' Recompute only when the cursor has moved since the last processed sample.
        If PntRes.Value.Equals(PrjLstPnt) = False Then '<--- Check NewVertex Function
            PrjRefFlt = PrjCrvFlt.GetClosestPointTo(PntRes.Value, False)
            PrjRefPrm = PrjCrvFlt.GetParameterAtPoint(PrjRefFlt)
            PrjRefPnt = PrjCrvObj.GetPointAtParameter(PrjRefPrm)
            Dim SglDst As Double = PrjRefPnt.DistanceTo(PntRes.Value, False)
            ' The trial point keeps the cursor X and Y, with Z taken from the reference height
            ' plus the slope rise over SglDst.
            Dim CurPos As New Point3d(PntRes.Value.X, PntRes.Value.Y, PrjRefPnt.Z + (SglDst * (PrjUseSlp / 100)))
            Dim CurPnt As Point3d = Surfaces.Intersection(PrjSurNam, PrjRefPnt, CurPos)
            ' If the sloped ray misses the surface, retry once with the slope passed through
            ' GenDouble.Inverted.
            If CurPnt.IsValid = False Then
                CurPos = New Point3d(PntRes.Value.X, PntRes.Value.Y, PrjRefPnt.Z + (SglDst * (DotNetSupp.GenDouble.Inverted(PrjUseSlp) / 100)))
                CurPnt = Surfaces.Intersection(PrjSurNam, PrjRefPnt, CurPos)
            End If
            If CurPnt.IsValid = True Then PrjUsePnt = CurPnt
            ' Recorded only after a full computation, which keeps the check above consistent.
            PrjLstPnt = PntRes.Value
            ' The HD, VD and SD readout is shown on the status bar through MODEMACRO while
            ' dragging.
            Dim StrBdr As String = ""
            StrBdr &= "HD: " & PrjRefPnt.DistanceTo(CurPnt, False).ToString("0.0000") & "   "
            StrBdr &= "VD: " & DotNetSupp.GenDouble.Subtract(CurPnt.Z, PrjRefPnt.Z).ToString("0.0000") & "   "
            StrBdr &= "SD: " & PrjRefPnt.DistanceTo(CurPnt, True).ToString("0.0000")
            Application.SetSystemVariable("MODEMACRO", StrBdr)
        End If
        ' Cancel ends the drag, and an unchanged position returns NoChange to avoid a redraw.
        If PntRes.Status = PromptStatus.Cancel Then
            Return SamplerStatus.Cancel
        ElseIf PntRes.Value.Equals(PrjCurPos) Then
            Return SamplerStatus.NoChange
        Else
            PrjCurPos = PntRes.Value
            Return SamplerStatus.OK
        End If
    End Function
    Public Function Run() As PromptStatus
        ' Drag repeatedly calls Sampler and Update until input ends, then MODEMACRO is cleared
        ' whatever the outcome so the readout does not remain.
        Dim DrgRes As PromptResult = SupExtEditor.ActEdt.Drag(Me)
        Application.SetSystemVariable("MODEMACRO", "")
        Return DrgRes.Status
    End Function
End Class
Partial Module FigCmdUtils
    '==================================================================================================
    'Global Subroutines (Utility)
    '==================================================================================================
    Public Sub VertexWeed()
        ' Each prompt is nested inside the success of the one before, so a cancel at any step ends
        ' the command without changes.
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Warning: Removes arc segments contained in polylines.", True)
        SupExtEditor.ActEdt.WriteMessage("" & vbLf & "DS> Select Figures ...")
        Dim TypValLst As New List(Of TypedValue)
        TypValLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim SlcFltr As New SelectionFilter(TypValLst.ToArray)
        Dim PmtSlc As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SlcFltr)
        If PmtSlc.Status = PromptStatus.OK Then
            Dim PmtDbl As New PromptDoubleOptions("" & vbCrLf & "DS> Deflection Angle:")
            PmtDbl.AllowNone = True
            PmtDbl.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "DefAng", 2.0)
            Dim DefAng As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PmtDbl)
            If DefAng.Status = PromptStatus.OK Then
                Dim PmtMin As New PromptDoubleOptions("" & vbCrLf & "DS> Minimum Distance:")
                PmtMin.AllowNone = True
                PmtMin.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "MinDis", 5.0)
                Dim MinDis As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PmtMin)
                If MinDis.Status = PromptStatus.OK Then
                    Dim PmtMax As New PromptDoubleOptions("" & vbCrLf & "DS> Maximum Distance:")
                    PmtMax.AllowNone = True
                    PmtMax.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigVtxWed", "MaxDis", 10.0)
                    Dim MaxDis As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PmtMax)
                    If MaxDis.Status = PromptStatus.OK Then
                        ' Written back only after all three values are accepted, so the next run
                        ' offers them as defaults.
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "DefAng", DefAng.Value)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "MinDis", MinDis.Value)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigVtxWed", "MaxDis", MaxDis.Value)
                        Dim NewCnt As UInteger = Nothing
                        Dim OldCnt As UInteger = Nothing
                        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                            For Each Objid As ObjectId In PmtSlc.Value.GetObjectIds
                                Dim EntObj As Entity = CType(Trans.GetObject(Objid, OpenMode.ForWrite), Entity)
                                Dim VtxPnt As List(Of Point3d) = GenFigures.GetData(EntObj).Points
                                ' Figures that MultiPoint rejects are left untouched and are not
                                ' counted in either total.
                                If SupExtEntity.MultiPoint(EntObj) Then
                                    OldCnt += VtxPnt.Count
                                    Dim VtxLst As New List(Of Vertex3d)
                                    ' Weed changes VtxPnt in place, and the rewritten vertex list
                                    ' and NewCnt are both taken from it afterwards.
                                    SupExtPoint3d.Weed(VtxPnt, DefAng.Value, MinDis.Value, MaxDis.Value)
                                    For Each Ptx As Point3d In VtxPnt
                                        ' Each vertex is built from a point alone, which is why
                                        ' the warning says arc segments are lost.
                                        VtxLst.Add(New Vertex3d(Ptx))
                                    Next
                                    GenFigures.SetData(EntObj, VtxLst)
                                    NewCnt += VtxPnt.Count
                                End If
                            Next
                            ' A single commit applies every figure's changes together.
                            Trans.Commit()
                        End Using
                        ' Reduction percentage: weeding 200 vertices down to 150 gives (1 −
                        ' 150/200) × 100 = 25.0.
                        Dim PrcVal As Single = (1 - (NewCnt / OldCnt)) * 100
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Weeded " & OldCnt.ToString & " vertices to " & NewCnt.ToString & " vertices ... " & Format(PrcVal, "0.0") & "% Reduction", True)
                    End If
                End If
            End If
        End If
    End Sub
End Module
