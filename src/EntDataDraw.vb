' Turns field data stored on selected lightweight polylines into new drawing objects by running
' the rules in a grid. The user picks polylines with ObjSel. The user then edits PrcGrd rows or
' loads them from a bar-delimited control file, which TblSav writes and LoadControl reads back.
' Accept_Click tests each checked row against each polyline's data and adds hatches, block inserts
' or MText to model space. Every object it creates gets extended data under AppNam, which lets a
' later run with DelOld checked find and remove that output. OidLst carries the selection from
' ObjSel_Click to Accept_Click, and the form's options are kept in the registry between sessions.
Imports System.ComponentModel
Imports DotNetSupp
Imports Teigha
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

Public Class EntDataDraw
   ''' <summary>
   ''' Path of the control file last loaded or saved. An empty string means no file, and the value
   ''' is written to the registry when the form closes.
   ''' </summary>
   Private CurFil As String = ""
   Private IsInit As Boolean = True
   ''' <summary>
   ''' Polylines picked in ObjSel_Click. Accept_Click processes exactly these, so Accept stays
   ''' disabled until a selection exists.
   ''' </summary>
   Private OidLst As New List(Of ObjectId)
   ''' <summary>
   ''' Registered application name used both to mark generated objects and to find them for removal.
   ''' Changing it means output made under the old name is no longer found.
   ''' </summary>
   Private AppNam As String = "DSMW_XDATADRAW"
   ''' <summary>
   ''' Registry subkey for the saved settings, also passed as the help topic key.
   ''' </summary>
   Private ObjKey As String = "EntDatDrw"
   Private Const FrmCap As String = "Object Data Draw"

   ''' <summary>
   ''' All database work, including removal of old output, runs in one transaction that is committed
   ''' only at the end. If an exception occurs, the transaction is disposed without a commit, so the
   ''' drawing is left unchanged.
   ''' </summary>
   Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click
      Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
         Dim BlkRecMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
         ' Selects every entity that carries extended data under AppNam with any string value,
         ' which includes everything tagged by the marking pass further down.
         If DelOld.Checked Then
            Dim TypVaLst As New List(Of TypedValue)
            TypVaLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
            TypVaLst.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "*"))
            Dim SelFil As New SelectionFilter(TypVaLst.ToArray)
            Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(TypVaLst.ToArray))
            ' When nothing matches, the result has no value and the whole removal pass is skipped.
            If IsNothing(SelRes.Value) = False Then
               Dim TicMrk As Date = Now
               EchoString(ActEdt, "DS> Removing Old Objects ... ", False)
               GenSystem.DoEvents()
               Dim BefIdsRem As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
               For Each BefObjIdRem As ObjectId In BefIdsRem
                  Dim BefObjEnt As Entity = BefObjIdRem.GetObject(OpenMode.ForWrite)
                  ' Polylines are kept, but their data under this application is cleared by
                  ' assigning a buffer that holds only the application name. Every other matched
                  ' entity is erased.
                  If BefObjIdRem.ObjectClass.Name = "AcDbPolyline" Then
                     Dim BefRbf As ResultBuffer = BefObjEnt.GetXDataForApplication(AppNam)
                     If IsNothing(BefRbf) = False Then
                        Using RbfNew As New ResultBuffer
                           RbfNew.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                           BefObjEnt.XData = RbfNew
                        End Using
                     End If
                  Else
                     BefObjEnt.Erase()
                  End If
               Next
               EchoString(ActEdt, "DS> Removing Old Objects ... " & (Now.Subtract(TicMrk).TotalSeconds).ToString("0.0000 Seconds"), True)
               GenSystem.DoEvents()
            End If
         End If
         Dim AftIds As New List(Of ObjectId)
         Dim HatIds As New List(Of ObjectId)

         ProgressInit(ActEdt, "Processing: ", OidLst.Count)
         Dim TicBeg As Date = Now
         ' Field data is read from the first table that TableList reports. Each polyline's values
         ' come back as a dictionary that maps field name to value.
         Dim TabLst As List(Of String) = EntityData.TableList(ObjectId.Null)
         EchoString(ActEdt, "DS> Evaluating Rules ... ", False)
         GenSystem.DoEvents()
         For Each AftIdData As ObjectId In OidLst
            Dim AftEnt As Entity = AftIdData.GetObject(OpenMode.ForRead)
            'Get Data Values ...
            Dim DatDic As Dictionary(Of String, String) = EntityData.GetDataDict(AftIdData, TabLst(0))
            ' Polylines with no data produce no output but still advance the progress bar.
            If DatDic.Count > 0 Then
               ' Each checked grid row is a rule, taken in grid order. Several rows can fire for
               ' the same polyline, each adding its own object.
               For GrdRow As Integer = 0 To PrcGrd.RowCount - 1
                  If PrcGrd.Item(0, GrdRow).Value = True Then
                     'Test Rule ...
                     Dim IsRuleMet As Boolean = False
                     ' A rule has the form "FIELD OPERATOR VALUE" and is upper-cased here. As a
                     ' result, every later text comparison runs on upper-case strings on both
                     ' sides.
                     Dim RulStr As String = PrcGrd.Item(1, GrdRow).Value
                     If IsNothing(RulStr) Then RulStr = ""
                     RulStr = RulStr.ToString.Trim.ToUpper
                     If RulStr.Length > 0 Then
                        ' The rule is split on spaces, and every token after the third is joined
                        ' back onto the value. For example, "STREET CO MAIN ST" gives STREET, CO
                        ' and "MAIN ST".
                        Dim RulLst As New List(Of String)(RulStr.Split(" "c))
                        If RulLst.Count > 3 Then
                           For RulIdx As Integer = 3 To RulLst.Count - 1
                              RulLst(2) &= " " & RulLst(RulIdx)
                           Next
                           RulLst(2) = RulLst(2).Trim
                           RulLst.RemoveRange(3, RulLst.Count - 3)
                        End If
                        'Test Conditions ...
                        For Each DatKvp As KeyValuePair(Of String, String) In DatDic
                           Dim DatKey As String = DatKvp.Key
                           Dim DatVal As String = DatKvp.Value
                           'Test Value ...
                           If DatKey.ToUpper = RulLst(0).ToUpper Then
                              '## EXACT KEY MATCH
                              Dim RulSpl As String() = Nothing
                              ' A comma splits the value into two bounds for the "><" operator.
                              ' All other operators use only the first part.
                              If RulLst(2).Contains(",") Then
                                 RulSpl = RulLst(2).Split(CChar(","))
                              Else
                                 ReDim RulSpl(0)
                                 RulSpl(0) = RulLst(2)
                              End If
                              ' A numeric comparison is used only when both the data value and the
                              ' first rule value parse as numbers. For example, "DEPTH >< 2,5" is
                              ' met by DEPTH "3" (3 > 2 and 3 < 5) but not by "10".
                              If IsNumeric(DatVal) And IsNumeric(RulSpl(0)) Then
                                 '## NUMERIC COMPARE
                                 Select Case RulLst(1)
                                    Case "="
                                       If ToDouble(DatVal) = ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    Case "<"
                                       If ToDouble(DatVal) < ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    Case "<="
                                       If ToDouble(DatVal) <= ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    Case ">"
                                       If ToDouble(DatVal) > ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    Case ">="
                                       If ToDouble(DatVal) >= ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    Case "<>"
                                       If ToDouble(DatVal) <> ToDouble(RulSpl(0)) Then IsRuleMet = True
                                    ' Both bounds are exclusive, so a value equal to either bound
                                    ' fails.
                                    Case "><"
                                       If ToDouble(DatVal) > ToDouble(RulSpl(0)) And ToDouble(DatVal) < ToDouble(RulSpl(1)) Then IsRuleMet = True
                                 End Select
                              Else '## MIXED COMPARE
                                 ' CO, IS, EW and SW exist only in this text branch. A rule such
                                 ' as "ZONE SW 12" against ZONE "123" takes the numeric branch,
                                 ' because both values are numeric, and so is never met.
                                 Select Case RulLst(1)
                                    Case "="
                                       If DatVal.ToUpper = RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case "<"
                                       If DatVal.ToUpper < RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case "<="
                                       If DatVal.ToUpper <= RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case ">"
                                       If DatVal.ToUpper > RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case ">="
                                       If DatVal.ToUpper >= RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case "<>"
                                       If DatVal.ToUpper <> RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case "><"
                                       If DatVal.ToUpper > RulSpl(0).ToUpper And DatVal.ToUpper < RulSpl(1).ToUpper Then IsRuleMet = True
                                    Case "CO"
                                       If DatVal.ToUpper.Contains(RulSpl(0).ToUpper) Then IsRuleMet = True
                                    Case "IS"
                                       If DatVal.ToUpper = RulSpl(0).ToUpper Then IsRuleMet = True
                                    Case "EW"
                                       If DatVal.ToUpper.EndsWith(RulSpl(0).ToUpper) Then IsRuleMet = True
                                    Case "SW"
                                       If DatVal.ToUpper.StartsWith(RulSpl(0).ToUpper) Then IsRuleMet = True
                                 End Select
                              End If
                           End If
                        Next
                     Else
                        ' A row with an empty rule applies to every polyline that has data.
                        IsRuleMet = True
                     End If
                     '## REPLACE DATA ...
                     If IsRuleMet Then
                        ' Columns 2 to 7 hold the draw type, value, size, rotation, layer and
                        ' colour. The draw type decides which object is built.
                        Dim PrcTyp As String = PrcGrd.Item(2, GrdRow).Value
                        Dim PrcVal As String = PrcGrd.Item(3, GrdRow).Value
                        Dim PrcSiz As String = PrcGrd.Item(4, GrdRow).Value
                        Dim PrcRot As String = PrcGrd.Item(5, GrdRow).Value
                        Dim PrcLay As String = PrcGrd.Item(6, GrdRow).Value
                        Dim PrcCol As String = PrcGrd.Item(7, GrdRow).Value
                        Dim PrcLtp As String = PrcGrd.Item(8, GrdRow).Value
                        ' The source polyline's vertices feed the area, centroid and angle
                        ' calculations below.
                        Dim PrcPts As List(Of Point3d) = SupExtEntity.Points(AftEnt, 0)
                        ' Rows with nothing in the value column draw nothing, whatever the draw
                        ' type.
                        If GenStrings.IsValid(PrcVal) Then
                           Select Case PrcTyp.ToUpper
                              Case "HATCH"
                                 ' A hatch is added only when the vertices enclose a positive
                                 ' area. HatIds stops a second hatch on the same polyline when
                                 ' more rows match.
                                 If SupExtPoint3d.Area(PrcPts) > 0 Then
                                    If HatIds.Contains(AftIdData) = False Then
                                       ' The value is passed upper-cased and the size is converted
                                       ' to a number before AddHatch is called.
                                       Dim HatIdNew As ObjectId = AddHatch(BlkRecMod, AftIdData, PrcVal.ToUpper, ToDouble(PrcSiz), False)
                                       If HatIdNew.IsValid Then
                                          Dim HatNew As Hatch = HatIdNew.GetObject(OpenMode.ForWrite)
                                          ' The layer comes from LayerAdd. The colour index is set
                                          ' only when a colour is given.
                                          HatNew.LayerId = LayerAdd(ActDbs, PrcLay, -1)
                                          If GenStrings.IsValid(PrcCol) Then HatNew.ColorIndex = GenStrings.ToInteger(PrcCol)
                                          ' AftIds collects new objects for marking. HatIds
                                          ' records the source polyline so it is counted as
                                          ' hatched and passed on to ModelFloat.
                                          AftIds.Add(HatNew.ObjectId)
                                          HatIds.Add(AftIdData)
                                       End If
                                    End If
                                 End If
                              Case "INSERT"
                                 ' The value names the block definition that is looked up in the
                                 ' block table.
                                 Dim SymTbl As BlockTable = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                                 ' The insert is placed at the polyline's centroid computed by the
                                 ' Standard method. The Using block only disposes the wrapper
                                 ' after the object has been added to the database.
                                 Using BlkRefNew As New BlockReference(SupExtPoint3d.Centroid(PrcPts, SupExtPoint3d.CentroidMethod.Standard), SymTbl(PrcVal))
                                    BlkRefNew.SetDatabaseDefaults()
                                    Dim SclFac As Double = 1
                                    ' The size is either a literal number or "[FIELD]". For
                                    ' example, "[SCALE]" loses its first and last characters
                                    ' through Mid, and the remaining key "SCALE" is looked up in
                                    ' the data dictionary.
                                    If GenStrings.IsValid(PrcSiz) Then
                                       If PrcSiz.Length > 2 And PrcSiz.StartsWith("[") And PrcSiz.EndsWith("]") Then
                                          SclFac = CDbl(DatDic(Mid(PrcSiz, 2, Len(PrcSiz) - 2)))
                                       Else
                                          SclFac = CDbl(PrcSiz)
                                       End If
                                    End If
                                    BlkRefNew.ScaleFactors = New Geometry.Scale3d(SclFac, SclFac, SclFac)
                                    ' "{ANGLE}" takes the direction from the first vertex to the
                                    ' second. Any other value is read as degrees and converted to
                                    ' radians. An empty rotation leaves the default.
                                    If PrcRot.Length > 0 Then
                                       If PrcRot = "{ANGLE}" Then
                                          If PrcPts.Count >= 2 Then
                                             BlkRefNew.Rotation = AngleMath(PrcPts(0), PrcPts(1))
                                          End If
                                       Else
                                          BlkRefNew.Rotation = Deg2Rad(ToDouble(PrcRot))
                                       End If
                                    End If
                                    BlkRefNew.LayerId = LayerAdd(ActDbs, PrcLay, -1)
                                    BlkRefNew.ColorIndex = String2Index(PrcCol)
                                    BlkRecMod.AppendEntity(BlkRefNew)
                                    Tr.AddNewlyCreatedDBObject(BlkRefNew, True)
                                    AftIds.Add(BlkRefNew.ObjectId)
                                 End Using
                              ' Each "[KEY]" placeholder, with the key upper-cased, is replaced by
                              ' that field's value. For example, "LOT [LOTNO]" with LOTNO "12"
                              ' becomes "LOT 12", so placeholders in the grid must be written in
                              ' upper case.
                              Case "MTEXT"
                                 Dim MtxVal As String = PrcVal
                                 For Each DatKvp As KeyValuePair(Of String, String) In DatDic
                                    Dim FndKey As String = "[" & DatKvp.Key.ToUpper & "]"
                                    Dim RepKey As String = DatKvp.Value
                                    MtxVal = MtxVal.Replace(FndKey, RepKey)
                                 Next
                                 Dim MtxNew As New MText
                                 ' The combo index sits one below the attachment value, so the
                                 ' default index 4 gives attachment value 5.
                                 MtxNew.Attachment = CType((MtxAli.SelectedIndex + 1), AttachmentPoint)
                                 ' The location uses the AlwaysInside centroid method, unlike the
                                 ' Standard method used for inserts.
                                 MtxNew.Location = SupExtPoint3d.Centroid(PrcPts, SupExtPoint3d.CentroidMethod.AlwaysInside)
                                 ' The text height defaults to 1 when no size is given. A size may
                                 ' also be "[FIELD]", traced the same way as for inserts.
                                 MtxNew.TextHeight = 1
                                 If GenStrings.IsValid(PrcSiz) Then
                                    If PrcSiz.Length > 2 And PrcSiz.StartsWith("[") And PrcSiz.EndsWith("]") Then
                                       MtxNew.TextHeight = CDbl(DatDic(Mid(PrcSiz, 2, Len(PrcSiz) - 2)))
                                    Else
                                       MtxNew.TextHeight = ToDouble(PrcSiz)
                                    End If
                                 End If
                                 ' Rotation accepts "{ANGLE}", a "[FIELD]" holding degrees, or
                                 ' literal degrees.
                                 If GenStrings.IsValid(PrcRot) Then
                                    If PrcRot = "{ANGLE}" Then
                                       If PrcPts.Count >= 2 Then
                                          MtxNew.Rotation = AngleMath(PrcPts(0), PrcPts(1))
                                       End If
                                    Else
                                       If PrcRot.Length > 2 And PrcRot.StartsWith("[") And PrcRot.EndsWith("]") Then
                                          MtxNew.Rotation = Deg2Rad(CDbl(DatDic(Mid(PrcRot, 2, Len(PrcRot) - 2))))
                                       Else
                                          MtxNew.Rotation = Deg2Rad(CDbl(PrcRot))
                                       End If
                                    End If
                                 End If
                                 MtxNew.Contents = MtxVal
                                 ' A bracketed layer takes its name from the data field and is
                                 ' assigned by name without LayerAdd. A literal name goes through
                                 ' LayerAdd. An empty layer leaves the default.
                                 If GenStrings.IsValid(PrcLay) Then
                                    If PrcLay.Length > 2 And PrcLay.StartsWith("[") And PrcLay.EndsWith("]") Then
                                       MtxNew.Layer = DatDic(Mid(PrcLay, 2, Len(PrcLay) - 2))
                                    Else
                                       MtxNew.LayerId = LayerAdd(ActDbs, PrcLay, -1)
                                    End If
                                 End If
                                 ' An empty colour gives index 256, which is ByLayer.
                                 If PrcCol.Length > 0 Then
                                    MtxNew.ColorIndex = String2Index(PrcCol)
                                 Else
                                    MtxNew.ColorIndex = 256
                                 End If
                                 'Add To Drawing ...
                                 BlkRecMod.AppendEntity(MtxNew)
                                 Tr.AddNewlyCreatedDBObject(MtxNew, True)
                                 AftIds.Add(MtxNew.ObjectId)
                                 ' MText ids are also added to HatIds, so labels go through the
                                 ' float pass together with the hatched polylines.
                                 HatIds.Add(MtxNew.ObjectId)
                           End Select
                        End If
                     End If
                  End If
               Next
            End If
            ' The progress bar advances once per selected polyline, whether or not any rule fired.
            ProgressBump(ActEdt)
         Next
         EchoString(ActEdt, "DS> Evaluating Rules ... " & (Now.Subtract(TicBeg).TotalSeconds).ToString("0.0000 Seconds"), True)
         GenSystem.DoEvents()
         ProgressStop(ActEdt)
         Dim TicMrk2 As Date = Now
         EchoString(ActEdt, "DS> Marking New Objects ... ", False)
         GenSystem.DoEvents()
         ' The application name is registered before any extended data that names it is assigned.
         RegAppAdd(ActDbs, AppNam)
         ' One buffer is shared, so every new object gets the same tag with the string "2.0". The
         ' "*" filter in the removal pass matches that tag on the next run.
         Using RbfNew As New ResultBuffer
            RbfNew.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
            RbfNew.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "2.0"))
            For Each SpceId As ObjectId In AftIds
               Dim ObjEnt As Entity = SpceId.GetObject(OpenMode.ForWrite)
               ObjEnt.XData = RbfNew
            Next
         End Using
         EchoString(ActEdt, "DS> Marking New Objects ... " & (Now.Subtract(TicMrk2).TotalSeconds).ToString("0.0000 Seconds"), True)
         GenSystem.DoEvents()
         ' The float pass runs only when something was hatched or labelled. SORTENTS is set and
         ' duplicate ids are purged before the list reaches ModelFloat.
         If HatIds.Count > 0 Then
            Dim TicMrk3 As Date = Now
            EchoString(ActEdt, "DS> Floating Appropriate Objects ... ", False)
            GenSystem.DoEvents()
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("SORTENTS", 127I)
            SupExtObjectId.PurgeDups(HatIds)
            ModelFloat(ActDbs, HatIds)
            EchoString(ActEdt, "DS> Floating Appropriate Objects ... " & (Now.Subtract(TicMrk3).TotalSeconds).ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
         End If
         Tr.Commit()
      End Using
      ' The regen happens after the commit so the new objects are shown, and then the form closes.
      ActEdt.Regen()
      Me.Close()
   End Sub

   Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
      Me.Close()
   End Sub

   Private Sub ClpCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClpCut.Click
      GenDataGrid.Cut(PrcGrd)
   End Sub

   Private Sub ClpCpy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClpCpy.Click
      GenDataGrid.Copy(PrcGrd)
   End Sub

   Private Sub ClpPst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClpPst.Click
      GenDataGrid.Paste(PrcGrd)
   End Sub

   Private Sub ExpTbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpTbl.Click
      SendToTable(PrcGrd)
   End Sub

   Private Sub ExpWrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpWrd.Click
      GenDataGrid.SendToWord(PrcGrd, False)
   End Sub

   Private Sub ExpExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpExl.Click
      GenDataGrid.SendToExcel(PrcGrd, False)
   End Sub

   ''' <summary>
   ''' Saves the control file path, the delete option and the text alignment index, which
   ''' MainForm_Load reads back.
   ''' </summary>
   Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      GenRegistry.RegPutValue("MapWorks", ObjKey, "CurFil", CurFil)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "MtxAli", MtxAli.SelectedIndex)
   End Sub

   ''' <summary>
   ''' Restores the saved settings, with defaults of DelOld checked and alignment index 4, and
   ''' reloads the last control file if one is recorded.
   ''' </summary>
   Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      If SupExtEditor.DarkTheme(ActEdt) Then
         GenForms.SetDark(Me, AppUseBlu)
      End If
      If Diagnostics.Debugger.IsAttached = False Then
         Me.Text = "MapWorks " & Me.Text
      End If
      'Get Registry Settings ...
      CurFil = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CurFil", ""))
      DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))
      MtxAli.SelectedIndex = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "MtxAli", 4))
      Me.IsInit = False
      If GenStrings.IsValid(CurFil) Then
         Me.LoadControl()
      End If
      ' Accept stays disabled until ObjSel_Click makes a selection, because OidLst starts empty.
      Me.Accept.Enabled = False
      Me.ObjSel.Focus()
   End Sub

   Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      Me.ObjSel.Focus()
   End Sub

   ''' <summary>
   ''' Only lightweight polylines can be picked. A successful pick replaces the whole previous list,
   ''' while a cancel keeps the old list and the Accept state.
   ''' </summary>
   Private Sub ObjSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObjSel.Click
      Dim TypVaLst As New List(Of TypedValue)
      TypVaLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
      Dim SelFil As New SelectionFilter(TypVaLst.ToArray)
      Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
      If SelRes.Status = PromptStatus.OK Then
         OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
         ObjRes.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
         Me.Accept.Enabled = True
         Me.Accept.Focus()
      End If
   End Sub

   Private Sub PrtDat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrtDat.Click
      SupExtDataGrid.SendToBrowser(PrcGrd)
   End Sub

   ''' <summary>
   ''' Commits each cell edit as soon as it happens, so checkbox toggles already hold their new
   ''' value when Accept reads the grid.
   ''' </summary>
   Private Sub PrcGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrcGrd.CurrentCellDirtyStateChanged
      If PrcGrd.IsCurrentCellDirty Then
         PrcGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
      End If
   End Sub

   ''' <summary>
   ''' A new row starts checked, with empty strings in the text columns, so later Trim and Length
   ''' calls do not meet Nothing.
   ''' </summary>
   Private Sub PrcGrd_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles PrcGrd.DefaultValuesNeeded
      With e.Row
         .Cells("PrcTog").Value = True
         .Cells("PrcRul").Value = ""
         .Cells("PrcDrw").Value = ""
         .Cells("PrcOpt").Value = ""
         .Cells("PrcSiz").Value = ""
         .Cells("PrcRot").Value = ""
         .Cells("PrcLay").Value = ""
         .Cells("PrcCol").Value = ""
         .Cells("PrcLtp").Value = ""
         .Cells("PrcDes").Value = ""
      End With
   End Sub

   ''' <summary>
   ''' Writes the same defaults as DefaultValuesNeeded into the last grid row.
   ''' </summary>
   Private Sub RowAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RowAdd.Click
      GenDataGrid.RowAdd(PrcGrd)
      PrcGrd.Item(0, PrcGrd.RowCount - 1).Value = True
      For ColIdx As Integer = 1 To PrcGrd.Columns.Count - 1
         PrcGrd.Item(ColIdx, PrcGrd.RowCount - 1).Value = ""
      Next
   End Sub

   Private Sub RowDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RowDel.Click
      GenDataGrid.RowDelete(PrcGrd)
   End Sub

   Private Sub RowDwn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RowDwn.Click
      GenDataGrid.MoveRowsDown(PrcGrd)
   End Sub

   Private Sub RowIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RowIns.Click
      GenDataGrid.RowInsert(PrcGrd)
   End Sub

   Private Sub RowUpp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RowUpp.Click
      GenDataGrid.MoveRowsUp(PrcGrd)
   End Sub

   Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
      SupExtEditor.ShowHelp(ActEdt, ObjKey)
   End Sub

   ''' <summary>
   ''' Clears the grid and forgets the file. The empty path is what gets saved on close.
   ''' </summary>
   Private Sub TblNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TblNew.Click
      PrcGrd.Rows.Clear()
      Me.Text = FrmCap
      CurFil = ""
   End Sub

   Private Sub TblOpn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TblOpn.Click
      Dim OpnDlg As New OpenFileDialog
      OpnDlg.Filter = "XData Control File (*.xdc)|*.xdc"
      OpnDlg.Title = "Select Data File"
      If OpnDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
         Me.CurFil = OpnDlg.FileName
         LoadControl()
         Me.Focus()
      End If
   End Sub

   ''' <summary>
   ''' Writes a header line with the version, the row count, a column title line, then one line per
   ''' row with cells joined by a broken bar. The toggle is saved as Y or N and the other cells are
   ''' trimmed.
   ''' </summary>
   Private Sub TblSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TblSav.Click
      If PrcGrd.RowCount > 0 Then
         Dim SavDlg As New SaveFileDialog
         SavDlg.Filter = "XData Control File (*.xdc)|*.xdc"
         SavDlg.Title = "Specify Output File"
         ' The overwrite prompt is off and the writer opens with append False, so an existing file
         ' is replaced without asking.
         SavDlg.OverwritePrompt = False
         If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.CurFil = SavDlg.FileName
            ' The Default encoding must match the one LoadControl reads with, or the bar separator
            ' may not survive the round trip.
            Using SrmWro As New IO.StreamWriter(Me.CurFil, False, System.Text.Encoding.Default)
               SrmWro.WriteLine("AlreMex XDC 2.0")
               SrmWro.WriteLine(PrcGrd.RowCount.ToString)
               SrmWro.WriteLine("*¦Rule¦Draw¦Option¦Size¦Rotate¦Layer¦Color¦Linetype¦Description")
               For RowIdx As Integer = 0 To PrcGrd.RowCount - 1
                  For ColIdx As Integer = 0 To PrcGrd.ColumnCount - 1
                     If ColIdx = 0 Then
                        SrmWro.Write(IIf(PrcGrd.Item(ColIdx, RowIdx).Value = True, "Y", "N"))
                     Else
                        Dim CelStr As String = PrcGrd.Item(ColIdx, RowIdx).Value
                        If IsNothing(CelStr) Then CelStr = ""
                        SrmWro.Write(CelStr.Trim)
                     End If
                     SrmWro.Write(IIf(ColIdx < PrcGrd.ColumnCount - 1, "¦", ""))
                  Next
                  SrmWro.WriteLine()
               Next
               SrmWro.Close()
            End Using
            Me.Text = FrmCap & " - [" & Me.CurFil & "]"
         End If
      Else
         EchoString(ActEdt, "DS> Input Grid Contains No Records", True)
      End If
   End Sub

   ''' <summary>
   ''' Loads a control file into the grid only if the path is set and the file exists. A header
   ''' without the expected prefix leaves the grid cleared with no message.
   ''' </summary>
   Private Sub LoadControl()
      If CurFil.Length > 0 Then
         If IO.File.Exists(CurFil) Then
            PrcGrd.Rows.Clear()
            PrcGrd.SuspendLayout()
            Using SrmRdr As New IO.StreamReader(CurFil, System.Text.Encoding.Default)
               Dim SrmTyp As String = SrmRdr.ReadLine
               If SrmTyp.StartsWith("AlreMex XDC") Then
                  Dim RecCnt As Integer = GenStrings.ToInteger(SrmRdr.ReadLine)
                  If RecCnt > 0 Then
                     PrcGrd.Rows.Add(RecCnt)
                     ' This first read skips the column title line, and the row loop then reads
                     ' one line per row.
                     Dim LinStr As String = SrmRdr.ReadLine
                     For RowIdx As Integer = 0 To RecCnt - 1
                        LinStr = SrmRdr.ReadLine
                        Dim LinLst As New List(Of String)(LinStr.Split("¦"c))
                        For ColIdx As Integer = 0 To LinLst.Count - 1
                           If ColIdx = 0 Then
                              PrcGrd.Item(ColIdx, RowIdx).Value = IIf(LinLst(0) = "Y", True, False)
                           Else
                              ' Version "1.0" files have one column fewer, so fields from index 5
                              ' on shift one column right. For example, field 5 goes to column 6
                              ' and field 8 to column 9, while column 5 is cleared and left blank.
                              If ColIdx <= 5 Or Not SrmTyp.EndsWith("1.0") Then PrcGrd.Item(ColIdx, RowIdx).Value = ""
                              If SrmTyp.EndsWith("1.0") Then
                                 If ColIdx < 5 Then
                                    PrcGrd.Item(ColIdx, RowIdx).Value = LinLst(ColIdx).Trim
                                 Else
                                    'There is a blank column to watch for ...
                                    PrcGrd.Item(ColIdx + 1, RowIdx).Value = LinLst(ColIdx).Trim
                                 End If
                              Else
                                 PrcGrd.Item(ColIdx, RowIdx).Value = LinLst(ColIdx).Trim
                              End If
                           End If
                        Next
                     Next
                  Else
                     EchoString(ActEdt, "DS> Control File Contains No Records", True)
                  End If
               End If
               SrmRdr.Close()
            End Using
            PrcGrd.ResumeLayout()
            ' Fixes the toggle column width, sizes columns 7 and 9 to their content and clears the
            ' current cell after loading.
            PrcGrd.Columns(0).Width = 24
            PrcGrd.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            PrcGrd.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            PrcGrd.CurrentCell = Nothing
            Me.Text = FrmCap & " - [" & Me.CurFil & "]"
            GenSystem.DoEvents()
         End If
      End If
   End Sub

End Class
