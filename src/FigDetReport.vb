' Shows a detail report for one picked line, 2D polyline or 3D polyline as an HTML page in the
' WebWin browser control. FigSel_Click reads the entity and stores the selected curve, a flattened
' copy and the vertex list in shared fields, then calls GenReport. GenReport turns that list into
' vertex rows, segment rows and a summary of area, perimeter, slope averages and closure. Most
' option controls call GenReport again from the stored fields. Load restores the options from the
' registry, and FormClosing saves them and disposes the stored curves.
Imports DotNetSupp

Public Class FigDetReport
  ''' <summary>
  ''' Stays True until Load has finished restoring the controls, so the handlers that test it do not
  ''' build a report while settings are still being applied.
  ''' </summary>
  Private IsInit As Boolean = True
  ''' <summary>
  ''' Set after the first successful pick; the decimal-places handler needs it before it will
  ''' rebuild the report.
  ''' </summary>
  Private FigPik As Boolean = False
  ''' <summary>
  ''' Flattened copy of the picked curve, used only to measure stations; the old copy is disposed
  ''' before a new pick replaces it and again when the form closes.
  ''' </summary>
  Private FltCrv As Teigha.DatabaseServices.Curve = Nothing
  Private FigCrv As Teigha.DatabaseServices.Curve = Nothing
  ''' <summary>
  ''' Nothing until a figure is picked, and GenReport does nothing while it is Nothing.
  ''' </summary>
  Private FigDat As List(Of Vertex3d)
  Private ObjKey As String = "FigDetRep"

  ''' <summary>
  ''' Hides the form while the user picks in the drawing and shows it again afterwards; if the
  ''' prompt is cancelled, the stored figure and report stay as they were.
  ''' </summary>
  Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
    'hide form(s)
    SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)

    'prepare prompt entity options
    Dim SelOpt As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Figure: ")
    SelOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    ' Only these three curve classes are offered, which keeps the Curve cast below valid for
    ' anything the prompt returns.
    SelOpt.AddAllowedClass(GetType(Teigha.DatabaseServices.Line), True)
    SelOpt.AddAllowedClass(GetType(Teigha.DatabaseServices.Polyline), True)
    SelOpt.AddAllowedClass(GetType(Teigha.DatabaseServices.Polyline3d), True)
    ' Locked layers are allowed because the entity is only read.
    SelOpt.AllowObjectOnLockedLayer = True

    'prompt user to select a figure
    Dim SelEnt As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(SelOpt)
    If SelEnt.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

      Dim ObjID As Teigha.DatabaseServices.ObjectId = SelEnt.ObjectId
      Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
        Dim DefObj As Teigha.DatabaseServices.DBObject = Trans.GetObject(ObjID, Teigha.DatabaseServices.OpenMode.ForRead)
        Dim TgtEnt As Teigha.DatabaseServices.Entity = CType(DefObj, Teigha.DatabaseServices.Entity)

        FigCrv = CType(TgtEnt, Teigha.DatabaseServices.Curve)
        ' Disposing first stops each new pick from leaving the previous flattened copy undisposed.
        If FltCrv IsNot Nothing Then FltCrv.Dispose()
        ' Stations are measured on this flattened copy, so they are plan distances along the
        ' figure and ignore elevation.
        FltCrv = SupExtCurve.Flattened(FigCrv)

        'identify a figure to report on
        FigDat = GenFigures.GetData(TgtEnt)
        ' For a closed entity the first vertex is appended again, so the loop in GenReport emits
        ' the closing segment; a closed square of 4 vertices becomes 5 entries and 4 segments.
        If SupExtEntity.IsClosed(TgtEnt) Then FigDat.Add(FigDat.Item(0))

        GenReport()

        'declare subroutine was used
        FigPik = True
      End Using
    End If

    'show form(s)
    SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    ' Key preview lets the KeyDown handler see Escape before the focused control does.
    KeyPreview = True
  End Sub
  ''' <summary>
  ''' Builds the whole page in one StringBuilder and loads it into WebWin, reading the stored figure
  ''' plus the current option controls; several option handlers call it again.
  ''' </summary>
  Private Sub GenReport()
    If FigDat IsNot Nothing Then
      ' Any bulge adds a Curve Data column, and arc segments are then solved with ExtCurveX.
      Dim HasArcs As Boolean = Vertex3dList.HasBulges(FigDat)

      ' One number format, built from the decimal count in NumDec and the comma flag, is used for
      ' every distance, coordinate and slope value.
      Dim FmtDst As String = CStr(GenFormat.FormatStr(CInt(NumDec.Text), UseCom.Checked))
      Dim BrgStr As String = CStr(IIf(MapDefault.GenUseAzi, "Azi", "Brg"))
      Dim DwgNam As String = CStr(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DWGPREFIX") & IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DWGNAME"))
      ' Only the first character of the size text is used as the HTML font size, so "2 (10 pt)"
      ' gives size 2; each size entry must begin with its single digit.
      Dim FntHdr As String = "<font face='" & FntNam.Text & "' size='" & FntSiz.Text.Substring(0, 1) & "'>"
      Dim FntEnd As String = "</font>"

      ' Every header and data cell is wrapped in the chosen font, with a non-breaking space of
      ' padding on each side.
      Dim HedOne As String = "<th>" & FntHdr & "&nbsp;"
      Dim HedEnd As String = "&nbsp;" & FntEnd & "</th>"
      Dim ColOne As String = "<td>" & FntHdr & "&nbsp;"
      Dim ColEnd As String = "&nbsp;" & FntEnd & "</td>"

      Dim TxtHld As New System.Text.StringBuilder(100000)

      TxtHld.Append("<html><body>")

      TxtHld.Append("<title>" & DwgNam & "</title>")

      TxtHld.Append(FntHdr & "<b>" & "Figure Detail Report" & "</b>" & FntEnd & "<br>")
      TxtHld.Append(FntHdr & "<b>" & DwgNam & "</b>" & FntEnd & "<br>")
      TxtHld.Append(FntHdr & Format(Now, "Long Date") & "  " & Format(Now, "Long Time") & FntEnd & "<br>")

      TxtHld.Append("<table style='border-collapse: collapse' border='0' bordercolor='#000000' cellpadding='0'>")

      ' The header columns are appended in the same order and under the same checks as the cells
      ' of the vertex and segment rows, so a new column must be added in both places.
      TxtHld.Append("<tr>")
      If ShoCrd.Checked Then
        TxtHld.Append(HedOne & "Northing" & HedEnd)
        TxtHld.Append(HedOne & "Easting" & HedEnd)
      End If
      If ShoSta.Checked Then
        TxtHld.Append(HedOne & "Station" & HedEnd)
      End If
      If ShoElv.Checked Then
        TxtHld.Append(HedOne & "Elevation" & HedEnd)
      End If

      If ShoBrg.Checked Then
        TxtHld.Append(HedOne & IIf(MapDefault.GenUseAzi, "Azimith", "Bearing") & HedEnd)
      End If
      If ShoDis.Checked Then
        TxtHld.Append(HedOne & "Distance" & HedEnd)
      End If
      If HasArcs Then
        TxtHld.Append(HedOne & "Curve&nbsp;Data" & HedEnd)
      End If
      If ShoElv.Checked Then
        If SlpTog.Checked Then TxtHld.Append(HedOne & "Slope" & HedEnd)
        If VerTog.Checked Then TxtHld.Append(HedOne & "Vert" & HedEnd)
        If GrdTog.Checked Then TxtHld.Append(HedOne & "Grade" & HedEnd)
        If DegTog.Checked Then TxtHld.Append(HedOne & "Degree" & HedEnd)
        If RatTog.Checked Then TxtHld.Append(HedOne & "Ratio" & HedEnd)
      End If
      TxtHld.Append("</tr>")
      TxtHld.Append("<br>")

      'create variables
      Dim Figlen As Double = 0.0#
      Dim SlopDst As Double = 0.0#
      Dim TotPct As Double = 0.0#
      Dim TotRat As Double = 0.0#
      Dim SumDeg As Double = 0.0#
      ' IniPnt is the fixed start, and IniSto is a traverse point moved along each segment so that
      ' its final offset from IniPnt gives the closure.
      Dim IniPnt As Teigha.Geometry.Point3d = FigDat.Item(0).Point
      Dim IniSto As Teigha.Geometry.Point3d = IniPnt
      ' Each vertex gets a row, and each pair of neighbouring vertices gets a segment row placed
      ' between them, so the last vertex has no segment row.
      For Lp As Integer = 0 To FigDat.Count - 1
        If ShoCrd.Checked = True Or ShoSta.Checked = True Or ShoElv.Checked = True Then
          TxtHld.Append("<tr>")
          If ShoCrd.Checked Then
            ' Northing is printed from Y and Easting from X.
            TxtHld.Append(ColOne & Format(FigDat.Item(Lp).Point.Y, FmtDst) & ColEnd)
            TxtHld.Append(ColOne & Format(FigDat.Item(Lp).Point.X, FmtDst) & ColEnd)
          End If
          If ShoSta.Checked Then
            ' The station is found by projecting the vertex onto the flattened curve, taking its
            ' curve parameter and converting that to a distance from the start.
            Dim FltPnt As Teigha.Geometry.Point3d = SupExtPoint3d.Flattened(FigDat.Item(Lp).Point, 0.0#)
            Dim FltPos As Double = FltCrv.GetParameterAtPoint(FltPnt)
            Dim FltDis As Double = FltCrv.GetDistanceAtParameter(FltPos)
            ' On a closed figure the repeated first vertex would map back to the start and show
            ' station 0, so the end parameter is used to show the full length; a closed 100 by 100
            ' square shows 400 there.
            If Lp > 0 AndAlso Lp = FigDat.Count - 1 AndAlso Vertex3dList.IsClosed(FigDat) Then FltDis = FltCrv.GetDistanceAtParameter(FltCrv.EndParam)
            TxtHld.Append(ColOne & FltDis.ToString(FmtDst) & ColEnd)
          End If
          If ShoElv.Checked Then
            TxtHld.Append(ColOne & Format(FigDat.Item(Lp).Point.Z, FmtDst) & ColEnd)
          End If
          TxtHld.Append("</tr>")
          TxtHld.AppendLine()
        End If
        ' Segment data is computed only for a vertex that has a following vertex.
        If Lp < FigDat.Count - 1 Then
          Dim SegSt1 As Teigha.Geometry.Point3d = FigDat.Item(Lp + 0).Point
          Dim SegSt2 As Teigha.Geometry.Point3d = FigDat.Item(Lp + 1).Point
          Dim SegAzm As Double = SupExtMath.Azimuth(SegSt1, SegSt2)
          Dim SegBrg As String = CStr(IIf(MapDefault.GenUseAzi, GenFormat.FmtDmsAng(SegAzm, 0), GenFormat.FmtBearing(SegAzm, 0, 0)))
          Dim SegDis As Double = SupExtMath.Distance(SegSt1, SegSt2, False)
          Dim SegDst As String = Format(SegDis, FmtDst)
          ' The running point advances whether or not segment rows are shown. It is rebuilt from
          ' the displayed bearing text and displayed distance, not the raw geometry. The closure
          ' figures at 777–797 therefore measure the rounding shown in the report.
          IniSto = SupExtMath.PntPolar(IniSto, GenConvert.Brg2Az(SegBrg), GenStrings.ToDouble(SegDst), Double.MinValue)
          ' A segment row is written only when at least one segment column is on; otherwise the
          ' Else branch still adds the chord length to Figlen.
          If ShoBrg.Checked = True Or ShoDis.Checked = True Or HasArcs = True Or SlpTog.Checked = True Or VerTog.Checked = True Or GrdTog.Checked = True Or DegTog.Checked = True Or RatTog.Checked = True Then
            TxtHld.Append("<tr>")
            ' Empty cells under the vertex columns push the segment values right, so they line up
            ' under their own headers.
            If ShoCrd.Checked Then
              TxtHld.Append("<td>&nbsp;</td>")
              TxtHld.Append("<td>&nbsp;</td>")
            End If
            If ShoSta.Checked Then
              TxtHld.Append("<td>&nbsp;</td>")
            End If
            If ShoElv.Checked Then
              TxtHld.Append("<td>&nbsp;</td>")
            End If
            ' Both points start at the chord midpoint; CtrPnt is replaced by the arc midpoint once
            ' the arc is solved and then serves as the middle point of the CircularArc3d used for
            ' slope.
            Dim SegMid As Teigha.Geometry.Point3d = SupExtPoint3d.HalfWayTo(SegSt1, SegSt2)
            Dim CtrPnt As Teigha.Geometry.Point3d = SupExtPoint3d.HalfWayTo(SegSt1, SegSt2)
            If ShoBrg.Checked Then
              TxtHld.Append(ColOne.Replace("<td>", "<td valign='top' nowrap>") & SegBrg.Replace(" ", "&nbsp;") & ColEnd)
            End If
            If ShoDis.Checked Then
              TxtHld.Append(ColOne.Replace("<td>", "<td valign='top' align='right'>") & SegDst & ColEnd)
            End If
            Dim SegLen As Double = 0.0#
            If HasArcs Then
              ' A nonzero bulge marks an arc from this vertex to the next; ExtCurveX is built from
              ' that bulge and the chord length.
              If FigDat.Item(Lp).Bulge <> 0.0# Then
                Dim ArcDat As String = ""
                Dim FntGen As New ExtCurveX("BC", FigDat.Item(Lp).Bulge, SegDis)
                ' When ExtCurveX cannot solve the arc, ArcDat stays empty and an empty cell is
                ' written.
                If FntGen.CrvSol Then
                  FntGen.BegPnt = SegSt1
                  FntGen.EndPnt = SegSt2
                  FntGen.SolvePoints()
                  CtrPnt = FntGen.ArcMid
                  SegLen = FntGen.ArcLen
                  Dim ArcCtr As Teigha.Geometry.Point3d
                  ' Radius minus middle ordinate is the distance from the chord to the centre, so
                  ' the centre is placed that far from the chord midpoint at right angles to the
                  ' chord, on the side given by the sign of the bulge.
                  If FigDat.Item(Lp).Bulge > 0.0# Then
                    ArcCtr = SupExtMath.PntPolar(SegMid, SupExtMath.Azimuth(SegSt1, SegSt2) + 270.0#, FntGen.Radius - FntGen.MidOrd, Double.MinValue)
                  Else
                    ArcCtr = SupExtMath.PntPolar(SegMid, SupExtMath.Azimuth(SegSt1, SegSt2) + 90.0#, FntGen.Radius - FntGen.MidOrd, Double.MinValue)
                  End If
                  If ShoCrd.Checked Then ArcDat &= "Center:&nbsp;" & "N:" & Format(ArcCtr.Y, FmtDst) & "&nbsp;" & "E:" & Format(ArcCtr.X, FmtDst) & " "
                  Dim BrgIn As String
                  Dim BrgOut As String
                  ' The in and out directions are radial lines, start to centre and centre to end,
                  ' not tangents.
                  Dim BrgSt1 As Double = SupExtMath.Azimuth(SegSt1, ArcCtr)
                  Dim BrgSt2 As Double = SupExtMath.Azimuth(ArcCtr, SegSt2)
                  If MapDefault.GenUseAzi Then
                    BrgIn = GenFormat.FmtDmsAng(BrgSt1, 0)
                    BrgOut = GenFormat.FmtDmsAng(BrgSt2, 0)
                  Else
                    BrgIn = GenFormat.FmtBearing(BrgSt1, 0, 0)
                    BrgOut = GenFormat.FmtBearing(BrgSt2, 0, 0)
                  End If
                  ArcDat &= BrgStr & "In:&nbsp;" & BrgIn.Replace(" ", "&nbsp;") : ArcDat &= " "
                  ArcDat &= BrgStr & "Out:&nbsp;" & BrgOut.Replace(" ", "&nbsp;") : ArcDat &= " "
                  ArcDat &= "ArcLen:&nbsp;" & Format(FntGen.ArcLen, FmtDst) : ArcDat &= " "
                  ArcDat &= "ChdLen:&nbsp;" & Format(FntGen.ChdDis, FmtDst) : ArcDat &= " "
                  ArcDat &= "Delta:&nbsp;" & GenFormat.FmtDmsAng(FntGen.TotDeg, 0) : ArcDat &= " "
                  ArcDat &= "Radius:&nbsp;" & Format(FntGen.Radius, FmtDst) : ArcDat &= " "
                  ArcDat &= "Tangent:&nbsp;" & Format(FntGen.TanLen, FmtDst)
                End If
                ' The padding is removed here because the arc data is long. Inside each item,
                ' &nbsp; holds label and value together, and the plain spaces between items are
                ' where the cell may wrap.
                TxtHld.Append(ColOne.Replace("&nbsp;", "") & ArcDat & ColEnd.Replace("&nbsp;", ""))
              Else
                TxtHld.Append("<td>&nbsp;</td>")
                SegLen = SegDis
              End If
            Else
              SegLen = SegDis
            End If
            ' Arcs add arc length and straight segments add chord length, so Figlen follows the
            ' true plan path.
            Figlen += SegLen
            If ShoElv.Checked Then
              Dim ArcSlp As Double
              Dim ArcHyp As Double
              Dim ArcVrt As Double
              Dim ArcPct As Double
              Dim ArcDeg As Double
              Dim ChdRat As Double
              ' For an arc, the plan and 3D lengths come from a circular arc through the start,
              ' the arc midpoint and the end; for a straight segment, from the plan and 3D point
              ' distances.
              If FigDat.Item(Lp).Bulge <> 0.0# Then
                Using CircArc As New Teigha.Geometry.CircularArc3d(SegSt1, CtrPnt, SegSt2)
                  ArcSlp = ExtCircularArc.ArcLength2D(CircArc)
                  ArcHyp = ExtCircularArc.ArcLength3D(CircArc)
                End Using
              Else
                ArcSlp = SupExtMath.Distance(SegSt1, SegSt2, False)
                ArcHyp = SupExtMath.Distance(SegSt1, SegSt2, True)
              End If
              SlopDst += ArcHyp
              ArcVrt = SegSt2.Z - SegSt1.Z
              ' Grade is rise over plan run times 100 (rise 2 over 50 gives 4); a zero run gives 0
              ' and avoids dividing by zero.
              ArcPct = CDbl(IIf(ArcSlp > 0.0#, (ArcVrt / ArcSlp) * 100.0#, 0.0#))
              ArcDeg = CDbl(IIf(ArcSlp > 0.0#, GenConvert.Rad2Deg(Math.Atan(ArcVrt / ArcSlp)), 0.0#))
              ' Ratio is run over rise with no sign, so 50 over 2 gives 25 (shown as 25:1); a flat
              ' segment gives 0.
              ChdRat = CDbl(IIf(ArcVrt = 0.0#, 0.0#, Math.Abs(ArcSlp) / Math.Abs(ArcVrt)))
              Dim AddPct As Boolean = True
              ' A segment enters the weighted sums only if its grade lies within the bounds in
              ' OutMin and OutMax (default -45 to 45); a blank or non-numeric bound is not
              ' applied.
              If GenStrings.IsValid(OutMin.Text) Then If ArcPct < GenStrings.ToDouble(OutMin.Text) Then AddPct = False
              If GenStrings.IsValid(OutMax.Text) Then If ArcPct > GenStrings.ToDouble(OutMax.Text) Then AddPct = False
              If AddPct Then
                ' Each value is multiplied by its plan length, so dividing by Figlen later gives a
                ' length-weighted average.
                SumDeg += (ArcDeg * ArcSlp)
                TotPct += (ArcPct * ArcSlp)
                TotRat += (ChdRat * ArcSlp)
              End If
              If SlpTog.Checked Then TxtHld.Append(ColOne & ArcHyp.ToString(FmtDst) & ColEnd)
              If VerTog.Checked Then TxtHld.Append(ColOne & ArcVrt.ToString(FmtDst) & ColEnd)
              If GrdTog.Checked Then TxtHld.Append(ColOne & ArcPct.ToString(FmtDst) & ColEnd)
              If DegTog.Checked Then TxtHld.Append(ColOne & ArcDeg.ToString(FmtDst) & ColEnd)
              If RatTog.Checked Then TxtHld.Append(ColOne & ChdRat.ToString(FmtDst) & ColEnd)
            End If
            TxtHld.Append("</tr>")
            TxtHld.AppendLine()
          Else
            ' With no segment columns shown, the length still advances for the closure figures.
            Figlen += SegDis
          End If
        End If
      Next

      TxtHld.Append("</table>")

      ' The summary is a second table, so its two columns are independent of the report columns
      ' above.
      TxtHld.Append("<table style='border-collapse: collapse' border='0' bordercolor='#000000' cellpadding='0'>")

      TxtHld.Append("<tr>")
      TxtHld.Append(ColOne & "Vertices:" & ColEnd)
      ' For a closed entity this count includes the repeated first vertex.
      TxtHld.Append(ColOne & FigDat.Count.ToString & ColEnd)
      TxtHld.Append("</tr>")

      If Vertex3dList.IsClosed(FigDat) Then
        TxtHld.Append("<tr>")
        TxtHld.Append(ColOne & "Area:" & ColEnd)
        TxtHld.Append(ColOne & (Vertex3dList.Area(FigDat)).ToString(FmtDst) & ColEnd)
        TxtHld.Append("</tr>")
        ' INSUNITS 2 means feet, so the area is in square feet and dividing by 43560 gives acres;
        ' 87120 square feet shows 2 acres.
        If GenStrings.ToInteger(CStr(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS")).ToString) = 2 Then
          TxtHld.Append("<tr>")
          TxtHld.Append(ColOne & "Acres:" & ColEnd)
          TxtHld.Append(ColOne & (GenDouble.DivideBy(Vertex3dList.Area(FigDat), 43560.0#)).ToString(FmtDst) & ColEnd)
          TxtHld.Append("</tr>")
        End If
      End If

      TxtHld.Append("<tr>")
      TxtHld.Append(ColOne & "Perimeter:" & ColEnd)
      ' Perimeter comes from Vertex3dList.Length over the vertex list, not from the Figlen sum.
      TxtHld.Append(ColOne & Vertex3dList.Length(FigDat).ToString(FmtDst) & ColEnd)
      TxtHld.Append("</tr>")

      If ShoElv.Checked Then
        If SlpTog.Checked Then
          TxtHld.Append("<tr>")
          TxtHld.Append(ColOne & "Slope Dist:" & ColEnd)
          TxtHld.Append(ColOne & SlopDst.ToString(FmtDst) & ColEnd)
          TxtHld.Append("</tr>")
        End If
        If GrdTog.Checked Then
          TxtHld.Append("<tr>")
          TxtHld.Append(ColOne & "Weighted (Grd):" & ColEnd)
          ' TotPct over Figlen: 100 at 2% plus 50 at 8% gives (200 + 400) / 150 = 4%; segments
          ' left out by the grade bounds still count in Figlen.
          TxtHld.Append(ColOne & GenDouble.DivideBy(TotPct, Figlen).ToString(FmtDst) & "%" & ColEnd)
          TxtHld.Append("</tr>")
        End If
        If DegTog.Checked Then
          TxtHld.Append("<tr>")
          TxtHld.Append(ColOne & "Weighted (Deg):" & ColEnd)
          TxtHld.Append(ColOne & GenDouble.DivideBy(SumDeg, Figlen).ToString(FmtDst) & "°" & ColEnd)
          TxtHld.Append("</tr>")
        End If
        If RatTog.Checked Then
          TxtHld.Append("<tr>")
          TxtHld.Append(ColOne & "Weighted (Rat):" & ColEnd)
          TxtHld.Append(ColOne & GenDouble.DivideBy(TotRat, Figlen).ToString("F0") & ":1" & ColEnd)
          TxtHld.Append("</tr>")
        End If
      End If

      TxtHld.Append("<tr>")
      If Not Vertex3dList.IsClosed(FigDat) Then
        ' For an open figure only the straight plan gap from the last vertex back to the first is
        ' shown, always to four decimals.
        Dim DisGap As Double = SupExtMath.Distance(FigDat.Item(FigDat.Count - 1).Point, FigDat.Item(0).Point, False)
        TxtHld.Append("<tr>")
        TxtHld.Append(ColOne & "Open Gap:" & ColEnd)
        TxtHld.Append(ColOne & DisGap.ToString("F4") & ColEnd)
        TxtHld.Append("</tr>")
      Else
        'compute closing direction
        Dim ClsDir As Double = SupExtMath.Azimuth(IniSto, IniPnt)
        Dim ClsBrg As String = GenFormat.FmtBearing(ClsDir, 0, 0)
        Dim ClsDis As Double = SupExtMath.Distance(IniSto, IniPnt, False)
        TxtHld.Append("<tr>")
        TxtHld.Append(ColOne & "Closing Direction:" & ColEnd)
        TxtHld.Append(ColOne & ClsBrg & ColEnd)
        TxtHld.Append("</tr>")
        TxtHld.Append("<tr>")
        TxtHld.Append(ColOne & "Closure Error:" & ColEnd)
        TxtHld.Append(ColOne & ClsDis.ToString("0.000") & ColEnd)
        TxtHld.Append("</tr>")
        ' The ratio is Figlen over the closure error: 1200 over 0.01 gives 1/120000; a ratio over
        ' one million shows as 1/1000000+, and an error of 0 keeps 1/Infinity.
        Dim ClsDnm As Double = SupExtMath.Distance(IniSto, IniPnt, False)
        Dim ClsTxt As String = "1/Infinity"
        If ClsDnm > 0.0# Then
          Dim ClsRto As Double = Figlen / ClsDnm
          If ClsRto > 1000000.0# Then
            ClsTxt = "1/1000000+"
          Else
            ClsTxt = "1/" & ClsRto.ToString("0")
          End If
        End If
        TxtHld.Append("<tr>")
        TxtHld.Append(ColOne & "Closure Ratio:" & ColEnd)
        TxtHld.Append(ColOne & ClsTxt & ColEnd)
        TxtHld.Append("</tr>")
      End If
      TxtHld.Append("</tr>")

      TxtHld.Append("<br>")
      TxtHld.Append("</table>")

      TxtHld.Append("</body></html>")

      ' Messages are pumped until the page reports Complete, so the focus call and the toolbar
      ' exports that follow work on the fully loaded document.
      WebWin.SuspendLayout()
      WebWin.DocumentText = TxtHld.ToString
      While WebWin.IsBusy OrElse WebWin.ReadyState <> WebBrowserReadyState.Complete
        GenSystem.DoEvents()
      End While
      WebWin.ResumeLayout()
      WebWin.Focus()
      GenSystem.DoEvents()
    End If
  End Sub
  ''' <summary>
  ''' Saves every option control to the registry and disposes both stored curves; Load reads the
  ''' same names with its own defaults.
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    'save settings
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ShoBrg", ShoBrg.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ShoCrd", ShoCrd.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ShoDis", ShoDis.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ShoElv", ShoElv.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ShoSta", ShoSta.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "FntNam", FntNam.Text)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "FntSiz", FntSiz.Text)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "NumDec", NumDec.Text)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "UseCom", UseCom.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "SlpTog", SlpTog.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "VerTog", VerTog.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "GrdTog", GrdTog.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "DegTog", DegTog.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "RatTog", RatTog.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "OutMin", OutMin.Text)
    GenRegistry.RegPutValue("MapWorks", "AppGenSet", "OutMax", OutMax.Text)
    If FigCrv IsNot Nothing Then FigCrv.Dispose()
    If FltCrv IsNot Nothing Then FltCrv.Dispose()
  End Sub

  Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then Me.Close()
  End Sub

  ''' <summary>
  ''' Applies the dark theme when the editor uses one, fills the font list, restores the saved
  ''' options and clears IsInit last, so handlers guarded by it stay quiet until the form is ready.
  ''' </summary>
  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    'set dark skin (is used)
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

    'set form text, updated for debugger run
    If Not Debugger.IsAttached Then
      ' The prefix is added to the title only when no debugger is attached.
      Me.Text = "MapWorks " & Me.Text
    End If

    'populate combo box with available font names
    For Each FntFml As System.Drawing.FontFamily In FontFamily.Families
      ' The font list is filled before the saved font name is restored into its text.
      FntNam.Items.Add(FntFml.Name)
    Next

    'load settings
    ShoBrg.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ShoBrg", True))
    ShoCrd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ShoCrd", False))
    ShoDis.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ShoDis", True))
    ShoElv.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ShoElv", False))
    ShoSta.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ShoSta", False))
    FntNam.Text = CStr(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "FntNam", "Arial"))
    FntSiz.Text = CStr(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "FntSiz", "2 (10 pt)"))
    NumDec.Text = CStr(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "NumDec", "3"))
    UseCom.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "UseCom", False))
    SlpTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "SlpTog", True))
    VerTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "VerTog", True))
    GrdTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "GrdTog", True))
    DegTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "DegTog", False))
    RatTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "RatTog", False))
    OutMin.Text = CStr(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "OutMin", "-45.0"))
    OutMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "OutMax", "45.0"))

    'hide toolbar until elevation is enabled
    LowBar.Visible = ShoElv.Checked

    'enable form key preview mode
    KeyPreview = True

    'end of form initialization
    IsInit = False
  End Sub

  ''' <summary>
  ''' The font handlers wait only for IsInit; before a figure is picked GenReport returns without
  ''' output because FigDat is still Nothing.
  ''' </summary>
  Private Sub FntNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FntNam.SelectedIndexChanged
    If Not IsInit Then GenReport()
  End Sub

  Private Sub FntSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FntSiz.SelectedIndexChanged
    If Not IsInit Then GenReport()
  End Sub

  ''' <summary>
  ''' This handler checks FigPik instead of IsInit, so it rebuilds only after a figure has been
  ''' picked.
  ''' </summary>
  Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
    If FigPik Then GenReport()
  End Sub

  ''' <summary>
  ''' One handler serves all five Show toggles; the lower bar is shown only while elevation is on,
  ''' matching the slope columns that depend on it.
  ''' </summary>
  Private Sub ShoTog_Click(sender As Object, e As EventArgs) Handles ShoCrd.Click, ShoBrg.Click, ShoElv.Click, ShoDis.Click, ShoSta.Click
    LowBar.Visible = ShoElv.Checked
    GenReport()
  End Sub

  ''' <summary>
  ''' The toolbar handlers pass the rendered WebWin page to the browser, clipboard, spreadsheet and
  ''' word-processor helpers, or to the save dialog, so they send whatever report was last built.
  ''' </summary>
  Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
    Call SupExtWebBrowser.SendToBrowser(WebWin)
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    Call SupExtWebBrowser.SendToClipboard(WebWin)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    Call SupExtWebBrowser.SendToExcel(WebWin)
  End Sub

  Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
    Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
    WebWin.ShowSaveAsDialog()
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    Call SupExtWebBrowser.SendToWord(WebWin)
  End Sub

  ''' <summary>
  ''' The comma toggle rebuilds at once with no IsInit or FigPik check.
  ''' </summary>
  Private Sub UseCom_Click(sender As Object, e As EventArgs) Handles UseCom.Click
    GenReport()
  End Sub

  ''' <summary>
  ''' The five slope toggles are checked only when elevation is on, so changing one while elevation
  ''' is off rebuilds the report without any visible change.
  ''' </summary>
  Private Sub SlpTog_Click(sender As Object, e As EventArgs) Handles SlpTog.Click
    If Not IsInit Then GenReport()
  End Sub

  Private Sub VerTog_Click(sender As Object, e As EventArgs) Handles VerTog.Click
    If Not IsInit Then GenReport()
  End Sub

  Private Sub GrdTog_Click(sender As Object, e As EventArgs) Handles GrdTog.Click
    If Not IsInit Then GenReport()
  End Sub

  Private Sub DegTog_Click(sender As Object, e As EventArgs) Handles DegTog.Click
    If Not IsInit Then GenReport()
  End Sub

  Private Sub RatTog_Click(sender As Object, e As EventArgs) Handles RatTog.Click
    If Not IsInit Then GenReport()
  End Sub
End Class
