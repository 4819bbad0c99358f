' Four editor commands that turn drawing geometry into survey points and manage those points.
' ConvertLeaders pairs each leader with its own text or, failing that, the nearest group of loose
' text, then parses that text into a point name, an elevation and a description; ConvertNodes
' takes the position or center of circles, block inserts and points. DrawLinear collects picked
' points into an arc, line, multiline, polyline or spline, and Duplicates erases survey points
' whose rounded coordinates (and optionally elevation and description) repeat. Each command works
' inside one transaction on ActDbs, and the commands that prompt for options store their last
' answers under the MapWorks registry key.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Math
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.ApplicationServices.Application
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports DotNetSupp
Imports DotNetSupp.Constants
Imports DotNetSupp.GenFile
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenString
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports SupExtEd
Imports SupExtEditor

Partial Public Module PntCmdUtils
#Region "Point Command Utilities"
    ''' <summary>
    ''' Only the leaders' base points become locations; the text only supplies name, elevation and
    ''' description. Cancelling the selection or the scale prompt skips everything, and all points
    ''' are posted under one transaction that is committed at the end.
    ''' </summary>
    Public Sub ConvertLeaders()
        SetCommandHelp(ActEdt, String.Empty)
        Dim ModCod As String = "PntCnvLea"
        Dim FltLst As New List(Of TypedValue)
        ' One filter takes both leader types and both text types in a single pick; the loop below
        ' sorts them apart by runtime type, so every picked text is a candidate for clustering.
        FltLst.Add(New TypedValue(DxfCode.Start, "LEADER,MULTILEADER,MTEXT,TEXT"))
        EchoString(ActEdt, "DS> Select Leaders & Additional Text/Mtext ...", True)
        Dim SelFil As New SelectionFilter(FltLst.ToArray)
        Dim SetRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        Select Case SetRes.Status
            Case PromptStatus.OK
                Dim PdoScl As New PromptDoubleOptions(vbCrLf & "DS> Bounding Box Expansion Scale:")
                ' The default is the last accepted scale, or 0.75 the first time, and it is
                ' written back only after the user accepts a value.
                PdoScl.DefaultValue = CType(RegGetValue("MapWorks", ModCod, "SclOpt", 0.75), Double)
                Dim Pdrscl As PromptDoubleResult = ActEdt.GetDouble(PdoScl)
                If Pdrscl.Status = PromptStatus.OK Then
                    RegPutValue("MapWorks", ModCod, "SclOpt", Pdrscl.Value)
                    Dim OidLdrs As New List(Of ObjectId)
                    Dim OidText As New List(Of ObjectId)
                    Dim SurPnts As New List(Of SurveyPoint)
                    Using ActTrn = ActDbs.TransactionManager.StartTransaction
                        '*** Perform Segregation of Leaders & Text/MText ***
                        For Each Oid As ObjectId In SetRes.Value.GetObjectIds
                            ' Select Case True runs the first Case whose TypeOf test holds; any
                            ' other entity the filter let through takes no branch and is ignored.
                            Dim AntEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                            Select Case True
                                Case TypeOf AntEnt Is Leader
                                    OidLdrs.Add(Oid)
                                Case TypeOf AntEnt Is MLeader
                                    OidLdrs.Add(Oid)
                                Case TypeOf AntEnt Is MText
                                    OidText.Add(Oid)
                                Case TypeOf AntEnt Is DBText
                                    OidText.Add(Oid)
                            End Select
                        Next Oid
                        ' Text already attached as a classic Leader's annotation is removed from
                        ' the candidates, so it is not clustered and handed to another leader;
                        ' MLeader content is not checked here.
                        For Each Oid As ObjectId In OidLdrs
                            Dim InpEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                            Select Case True
                                Case TypeOf InpEnt Is Leader
                                    Dim InpLdr As Leader = CType(InpEnt, Leader)
                                    If OidText.Contains(InpLdr.Annotation) Then
                                        OidText.Remove(InpLdr.Annotation)
                                    End If
                            End Select
                        Next Oid
                        '*** Obtains Clusters of Text/MText ***
                        Dim StrTim As DateTime = Now
                        EchoString(ActEdt, "DS> Obtaining Text/Mtext Clusters ... ", False)
                        DoEvents()
                        ' The expansion scale is passed straight to MultipleClusters; each inner
                        ' list of the result is treated as one cluster, and its index matches the
                        ' entry in ClsCtr built next.
                        Dim OidCls As List(Of List(Of ObjectId)) = MultipleClusters(OidText, Pdrscl.Value)
                        '*** Obtains Center Point of Clusters ***
                        Dim ClsCtr As New List(Of Point3d)
                        ' Each cluster is represented by the Center of the union of its members'
                        ' geometric extents; e.g. texts spanning (0,0)-(4,1) and (2,3)-(6,4) give
                        ' extents (0,0)-(6,4), whose center is (3,2).
                        For Each OidLst As List(Of ObjectId) In OidCls
                            Dim CulExt As New Extents3d
                            For Each Oid As ObjectId In OidLst
                                Dim TxtEnt As Entity = Oid.GetObject(OpenMode.ForRead)
                                CulExt.AddExtents(TxtEnt.GeometricExtents)
                            Next Oid
                            ClsCtr.Add(CulExt.Center)
                        Next OidLst
                        EchoString(ActEdt, "DS> Obtaining Text/Mtext Clusters ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DoEvents()
                        '*** Used Oid's for Processing of Leaders for Matchup to Clusters ***
                        For Each OidLdr As ObjectId In OidLdrs
                            Dim BasPnt As New Point3d
                            Dim TipPnt As New Point3d
                            Dim MtxStr As String = String.Empty
                            Dim AntEnt As Entity = OidLdr.GetObject(OpenMode.ForRead)
                            Select Case True
                                Case TypeOf AntEnt Is Leader
                                    Dim InpLdr As Leader = CType(AntEnt, Leader)
                                    BasPnt = InpLdr.BasePoint
                                    TipPnt = InpLdr.TipPoint
                                    MtxStr = GetText(InpLdr, False)
                                Case TypeOf AntEnt Is MLeader
                                    Dim InpMld As MLeader = CType(AntEnt, MLeader)
                                    BasPnt = InpMld.BasePoint
                                    TipPnt = InpMld.TipPoint
                                    MtxStr = GetText(InpMld, False)
                            End Select
                            ' Only leaders whose own text fails the IsInvalid check borrow text
                            ' from a cluster; leaders that carry text keep it.
                            If MtxStr.IsInvalid Then
                                Dim ClsInd As Integer = -1
                                Dim ClsMin As Double = Double.MaxValue
                                ' Linear search for the cluster center nearest the leader's tip
                                ' point. Ties keep the earlier cluster because the test is a
                                ' strict less-than, and with no clusters ClsInd stays -1 so the
                                ' leader keeps its empty text. Clusters are not removed once
                                ' matched, so two leaders whose tips lie near the same text both
                                ' receive it.
                                For ClsNdx As Integer = 0 To OidCls.Count - 1 Step 1
                                    Dim CtsDst As Double = Distance(TipPnt, ClsCtr(ClsNdx), False)
                                    If CtsDst < ClsMin Then
                                        ClsMin = CtsDst
                                        ClsInd = ClsNdx
                                    End If
                                Next ClsNdx
                                '*** Determine Correct Text for Leader ***
                                If ClsInd > -1 Then
                                    '*** Obtains TextLst Object ***
                                    Dim OidSel As List(Of ObjectId) = OidCls(ClsInd)
                                    '*** Obtains Text Values ***
                                    For Each OidTxt As ObjectId In OidSel
                                        Dim TxtEnt As Entity = OidTxt.GetObject(OpenMode.ForRead)
                                        ' Cluster texts are joined with carriage returns, the same
                                        ' separator the parser below splits on, so each text
                                        ' entity's string reaches the parser as its own line.
                                        MtxStr = MtxStr & IIf(MtxStr.IsValid, ControlChars.Cr, String.Empty)
                                        MtxStr = String.Concat(MtxStr, GetText(TxtEnt, False))
                                    Next OidTxt
                                End If
                            End If
                            '*** Builds SurveyPoint Object ***
                            If BasPnt.IsValid Then
                                ' Each leader with a valid base point yields exactly one point,
                                ' named "<Auto>" unless a line of its text supplies a name.
                                Dim SurPnt As New SurveyPoint
                                SurPnt.Point = "<Auto>"
                                SurPnt.Location = BasPnt
                                If MtxStr.IsValid Then
                                    ' Lines starting with N= or E= are skipped, since the location
                                    ' is already the base point; a line starting with ELEV in any
                                    ' case sets the elevation from the number StripNonNumber
                                    ' leaves. For any other line the Numbers result decides:
                                    ' numeric with a decimal point sets the elevation, numeric
                                    ' without one makes the whole untrimmed line the point name.
                                    ' E.g. lines "1042", "ELEV 101.3" and "IRON ROD" give name
                                    ' 1042 and elevation 101.3.
                                    Dim StrAry As New List(Of String)(MtxStr.Split(CType(vbCr, Char)))
                                    For Each StrVal As String In StrAry
                                        If Not StrVal.Trim.StartsWith("N=") AndAlso _
                                            Not StrVal.Trim.StartsWith("E=") Then
                                            If StrVal.Trim.ToUpper.StartsWith("ELEV") Then
                                                SurPnt.Location.SetElevAbsolute(StripNonNumber(StrVal, True).ToDouble)
                                            Else
                                                Dim NumVal As String = StrVal.Numbers
                                                If IsNumeric(NumVal) Then
                                                    If NumVal.Contains(".") Then
                                                        SurPnt.Location.SetElevAbsolute(NumVal.ToDouble)
                                                    Else
                                                        SurPnt.Point = StrVal
                                                    End If
                                                End If
                                                ' RawDescription is overwritten by every non-ELEV
                                                ' line, numeric or not, so the last such line wins;
                                                ' in the example above it ends as "IRON ROD", but
                                                ' with the lines reversed it would be "1042".
                                                SurPnt.RawDescription = StrVal
                                            End If
                                        End If
                                    Next StrVal
                                End If
                                SurPnts.Add(SurPnt)
                            End If
                        Next OidLdr
                        EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
                        DoEvents()
                        ' Points are audited and posted before the commit; if either call throws,
                        ' the Using block disposes the transaction uncommitted and none of the
                        ' points are kept.
                        PointList.Audit(SurPnts)
                        Points.Add(SurPnts, False, "")
                        EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                        DoEvents()
                        ActTrn.Commit()
                    End Using   '*** End GetTransaction ***
                End If
            Case Else
        End Select
    End Sub
#End Region
#Region "Point Command Utilities"
    ''' <summary>
    ''' Converts selected objects in place: each one that yields a location away from the origin
    ''' becomes a survey point and, when DELOBJ is above zero, its source object is erased.
    ''' </summary>
    Public Sub ConvertNodes()
        SetCommandHelp(ActEdt, String.Empty)
        ActEdt.WriteMessage(vbLf & "DS> Select Convertable Objects ...")
        ' POSITIONMARKER passes the filter but matches no Case in the type switch below, so those
        ' objects get no location from it.
        Dim FltStr As String = "CIRCLE,INSERT,POINT,POSITIONMARKER"
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, FltStr))
        Dim SelFil As New SelectionFilter(FltLst.ToArray)
        Dim SetRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If SetRes.Status = PromptStatus.OK Then
            Dim DelLst As New List(Of ObjectId)
            Dim SurPnts As New List(Of SurveyPoint)
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each Oid As ObjectId In SetRes.Value.GetObjectIds
                    Dim SurPnt As New SurveyPoint
                    '*** Obtains Coordinates from Selected Entity ***
                    Dim AcdEnt As Entity = Oid.GetObject(OpenMode.ForWrite)
                    ' Dispatch compares the exact runtime type name, so a subclass of any of these
                    ' types, having a different Name, takes no branch.
                    Select Case AcdEnt.GetType.Name
                        Case "BlockReference"
                            Dim BlkRef As BlockReference = CType(AcdEnt, BlockReference)
                            SurPnt.Location = BlkRef.Position
                        Case "Circle"
                            Dim AcdCir As Circle = CType(AcdEnt, Circle)
                            SurPnt.Location = AcdCir.Center
                        Case "DBPoint"
                            Dim DbtPnt As DBPoint = CType(AcdEnt, DBPoint)
                            SurPnt.Location = DbtPnt.Position
                    End Select
                    '*** Forces Validation before Adding to List ***
                    Dim TesPnt As Point3d = SurPnt.Location
                    ' Only points whose Location differs from (0,0,0) are kept and queued for
                    ' erasing; a source object sitting exactly at the origin is therefore neither
                    ' converted nor erased.
                    If Not TesPnt.Equals(New Point3d) Then
                        SurPnts.Add(SurPnt)
                        DelLst.Add(Oid)
                    End If
                Next Oid
                ' Only converted objects are erased, so rejected ones stay in the drawing; with
                ' DELOBJ at 0 every source stays. The collected points are then posted by
                ' Points.Add in the same transaction.
                If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then
                    ObjectErase(ActDbs, DelLst)
                End If
                '*** Adds Added Data to Database ***
                Points.Add(SurPnts, False, "")
                ActTrn.Commit()
            End Using
        Else
            Exit Sub
        End If
    End Sub
#End Region
#Region "Draw to Object"
    ''' <summary>
    ''' Draws one linear object from picked points. All prompts run inside an open transaction that
    ''' is committed whatever the outcome, including a cancel.
    ''' </summary>
    Public Sub DrawLinear()
        SetCommandHelp(ActEdt, String.Empty)
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim PkoDrw As New PromptKeywordOptions(vbCrLf & "DS> Object:")
            PkoDrw.Keywords.Add("Arc")
            PkoDrw.Keywords.Add("Line")
            PkoDrw.Keywords.Add("Multiline")
            PkoDrw.Keywords.Add("Polyline")
            PkoDrw.Keywords.Add("Spline")
            ' The last chosen keyword becomes the default; it is saved as soon as a keyword is
            ' returned, before any point is picked, so a later cancel still changes the stored
            ' default.
            PkoDrw.Keywords.Default = CType(RegGetValue("MapWorks", "PntDrwLin", "ObjTyp", "Line"), String)
            Dim Prs As PromptResult = ActEdt.GetKeywords(PkoDrw)
            Select Case Prs.Status
                ' OK and Keyword statuses both count as a choice; any other status skips straight
                ' to the commit.
                Case PromptStatus.OK, PromptStatus.Keyword
                    Dim LinTyp As String = Prs.StringResult
                    RegPutValue("MapWorks", "PntDrwLin", "ObjTyp", LinTyp)
                    Select Case LinTyp
                        Case "Arc"
                            Dim PntStr As Points.PickPoint
                            ' Each pick passes the previous pick's location as the second argument
                            ' of SelectPoint, and the first passes a default Point3d. A pick whose
                            ' ValPik is false at any stage ends the command without drawing.
                            PntStr = Points.SelectPoint("DS> First Point:", New Point3d)
                            If PntStr.ValPik Then
                                Dim PntMid As Points.PickPoint
                                PntMid = Points.SelectPoint("DS> Second Point:", PntStr.PntLoc)
                                If PntMid.ValPik Then
                                    Dim PntEnd As Points.PickPoint
                                    PntEnd = Points.SelectPoint("DS> Third Point:", PntMid.PntLoc)
                                    If PntEnd.ValPik Then
                                        ' The three picks are taken in order as start point, a
                                        ' point on the arc and end point.
                                        Dim Arc3d As New CircularArc3d(PntStr.PntLoc, PntMid.PntLoc, PntEnd.PntLoc)
                                        ' The arc goes into ActSpc, like the other objects.
                                        AddArc(ActSpc, Arc3d)
                                    End If
                                End If
                            End If
                        Case "Line"
                            Dim PntStr As Points.PickPoint
                            PntStr = Points.SelectPoint("DS> First Point:", New Point3d)
                            If PntStr.ValPik Then
                                Dim PntEnd As Points.PickPoint
                                PntEnd = Points.SelectPoint("DS> Second Point:", PntStr.PntLoc)
                                If PntEnd.ValPik Then
                                    AddLine(ActSpc, PntStr.PntLoc, PntEnd.PntLoc)
                                End If
                            End If
                        Case Else
                            ' Multiline, Polyline and Spline share this collection loop; picking
                            ' continues until a pick fails, which is the only way to finish the
                            ' list.
                            Dim PntBeg As Points.PickPoint
                            PntBeg = Points.SelectPoint("DS> Begin Point:", New Point3d)
                            If PntBeg.ValPik Then
                                Dim StpCnd As Boolean = False
                                Dim PntLst As New List(Of Point3d)(New Point3d() {PntBeg.PntLoc})
                                Do Until StpCnd = True
                                    Dim PntIdx As Points.PickPoint
                                    PntIdx = Points.SelectPoint("DS> Next Point:", PntLst(PntLst.Count - 1))
                                    If PntIdx.ValPik Then
                                        PntLst.Add(PntIdx.PntLoc)
                                        ' After every pick the preview is cleared and redrawn from
                                        ' the whole list in color 7; it is cleared once more when
                                        ' picking stops.
                                        DrawClear(ActEdt)
                                        DrawLines(ActEdt, PntLst, 7)
                                    Else
                                        StpCnd = True
                                    End If
                                Loop
                                DrawClear(ActEdt)
                                ' A list holding only the begin point draws nothing.
                                If PntLst.Count > 1 Then
                                    ' With OSNAPZ equal to 1 every point is flattened using the
                                    ' current ELEVATION value before the object is built.
                                    If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSNAPZ") = 1 Then
                                        PntLst.Flatten(CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("ELEVATION"), Double))
                                    End If
                                    Select Case LinTyp
                                        Case "Multiline"
                                            AddMline(ActSpc, PntLst)
                                        Case "Polyline"
                                            ' A list judged flat by IsFlat(-1) becomes a
                                            ' lightweight polyline; otherwise a 3D polyline keeps
                                            ' each point's own Z.
                                            If PntLst.IsFlat(-1) Then
                                                AddLwPolyline(ActSpc, PntLst, Nothing)
                                            Else
                                                Add3dPolyline(ActSpc, PntLst)
                                            End If
                                        Case "Spline"
                                            AddSpline(ActSpc, PntLst)
                                    End Select
                                End If
                            End If
                    End Select
                Case Else
                    '*** User Aborted ***
            End Select
            ActTrn.Commit()
        End Using
    End Sub
#End Region
#Region "Duplicate Points"
    ''' <summary>
    ''' Builds a text key per survey point from coordinates rounded to the drawing's linear
    ''' precision, optionally with elevation and description, and erases all but one point of each
    ''' group sharing a key.
    ''' </summary>
    Public Sub Duplicates()
        SetCommandHelp(ActEdt, String.Empty)
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            EchoString(ActEdt, "DS> Select Points to Evaluate ...", True)
            Dim SurPnts As List(Of SurveyPoint) = Points.SelectPoints("")
            ' Comparison needs at least two points; with fewer the command only reports and
            ' commits.
            If SurPnts.Count > 1 Then
                '*** Determines Duplicate Check Parameters ***
                EchoString(ActEdt, "DS> Total of (" & SurPnts.Count.ToString & ") Points Selected.", True)
                '*** Determine Descriptions Must Match ***
                Dim PkoMat As New PromptKeywordOptions(vbCrLf & "DS> Descriptions Must Match:")
                PkoMat.Keywords.Add("Yes")
                PkoMat.Keywords.Add("No")
                PkoMat.Keywords.Default = CType(RegGetValue("MapWorks", "PntEdtDup", "DesOpt", "Yes"), String)
                PkoMat.AllowNone = True
                Dim Prs As PromptResult = ActEdt.GetKeywords(PkoMat)
                ' Answers are stored only after both prompts succeed; cancelling either one leaves
                ' the stored defaults unchanged and erases nothing.
                If Prs.Status = PromptStatus.OK Then
                    '*** Determine Check Elevation ***
                    Dim PkoChk As New PromptKeywordOptions(vbCrLf & "DS> Consider Elevation:")
                    PkoChk.Keywords.Add("Yes")
                    PkoChk.Keywords.Add("No")
                    PkoChk.Keywords.Default = CType(RegGetValue("MapWorks", "PntEdtDup", "ElvOpt", "Yes"), String)
                    Dim Prc As PromptResult = ActEdt.GetKeywords(PkoChk)
                    If Prc.Status = PromptStatus.OK Then
                        '*** Begin Duplicate Cycle ***
                        RegPutValue("MapWorks", "PntEdtDup", "DesOpt", Prs.StringResult)
                        RegPutValue("MapWorks", "PntEdtDup", "ElvOpt", Prc.StringResult)
                        '*** Obtains Unit Scale ***
                        Dim LuPrec As Integer = CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("LUPREC"), Integer)
                        ' LUPREC sets the rounding: 0 gives "0000000000", 3 gives
                        ' "0000000000.000". With LUPREC 2, northings 1234.567 and 1234.571 both
                        ' format as "0000001234.57", so they count as the same coordinate.
                        Dim PntFmt As String = CStr(IIf(LuPrec = 0, "0000000000", "0000000000." & StrDup(LuPrec, "0")))
                        '*** Builds Sortable List ***
                        Dim DupLst As New List(Of DupRecType)
                        For Each SurPnt As SurveyPoint In SurPnts
                            Dim SrtDsc As String = String.Empty
                            ' Key parts are joined with a broken-bar character; answering Yes to
                            ' elevation adds the formatted elevation and Yes to descriptions
                            ' appends the trimmed raw description, e.g.
                            ' "0000001234.57¦0000000987.10¦0000000100.25¦IP" with both Yes.
                            If Prc.StringResult = "Yes" Then
                                SrtDsc = Format(SurPnt.Northing, PntFmt) & _
                                         "¦" & _
                                         Format(SurPnt.Easting, PntFmt) & _
                                         "¦" & _
                                         Format(SurPnt.Elevation, PntFmt)
                            Else
                                SrtDsc = Format(SurPnt.Northing, PntFmt) & _
                                         "¦" & _
                                         Format(SurPnt.Easting, PntFmt)
                            End If
                            If Prs.StringResult = "Yes" Then
                                SrtDsc = SrtDsc & "¦" & Trim(SurPnt.RawDescription)
                            End If
                            Dim DupRec As New DupRecType
                            DupRec.KeyStr = SrtDsc
                            DupRec.PntOid = SurPnt.ObjectId
                            DupRec.PntNam = SurPnt.Point
                            DupLst.Add(DupRec)
                        Next SurPnt
                        '*** Sort List and Obtain Final Duplicate Record ***
                        DupLst.Sort(AddressOf DupRecComp)
                        Dim DupNam As New List(Of String)
                        Dim DelLst As New List(Of ObjectId)
                        ' DupLst holds at least two entries here because of the Count > 1 check
                        ' above.
                        Dim Prvrec As DupRecType = DupLst(0)
                        For RecNdx As Integer = 1 To DupLst.Count - 1
                            Dim IdxRec As DupRecType = DupLst(RecNdx)
                            ' A record matching the run's first key is queued for erasing and its
                            ' name kept for the report; a different key starts a new run. E.g.
                            ' sorted keys A, A, A, B erase the second and third A and keep the
                            ' first A and the B.
                            If IdxRec.KeyStr = Prvrec.KeyStr Then
                                DelLst.Add(IdxRec.PntOid)
                                DupNam.Add(IdxRec.PntNam)
                            Else
                                Prvrec = IdxRec
                            End If
                        Next RecNdx
                        ' Erasing goes through ObjectErase inside this transaction and is kept by
                        ' the commit below; Points.RangeString formats the erased point names for
                        ' the message.
                        If DelLst.Count > 0 Then
                            EchoString(ActEdt, "DS> Removing Duplicates: " & Points.RangeString(DupNam), True)
                            ObjectErase(ActDbs, DelLst)
                        Else
                            EchoString(ActEdt, "DS> No Qualifying Duplicates Found !!!" & _
                                       Points.RangeString(DupNam), True)
                        End If
                    End If
                End If
            Else
                EchoString(ActEdt, "DS> Insufficient Number of Points to Compare !!!", True)
            End If
            '*** Ends Transaction ***
            ActTrn.Commit()
        End Using   '*** End GetTransaction ***
    End Sub
#End Region
End Module
