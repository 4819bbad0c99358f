' Runs an interactive parking-layout command that loops on a keyword prompt until the prompt
' returns anything other than OK or Keyword, using the stall angle, length, width, stripe width
' and style remembered in the registry. Single or Double asks for two points, builds stall stripes
' along the picked line into a new anonymous block, inserts that block at the first point and tags
' the insert with DSMW_XDATA values for stall count, style, size and area. Params edits the values
' through the DrwParkCls dialog. Report selects tagged anonymous inserts, reads those values back
' and shows a per-block table with totals. The settings loaded at the start are written back only
' after the loop ends.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports TorneTix.Map_Teigha
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Public Module DrwParkMod

    Public Sub Parking()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ' All six settings live under this one key of the MapWorks registry area; the same names
        ' are written back at the end, so a rename must be made in both places.
        Dim Registry_Key As String = "DrwPrkGeo"

        ' Default_Edge is read and later written back unchanged; nothing in the loop uses or
        ' alters it.
        Dim Default_Edge As String = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "DrwEdg", "On"), String)
        Dim Default_Method As String = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "DrwMth", "Single"), String)
        Dim Default_StallAngle As Double = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "StaAng", 90), Double)
        Dim Default_StallWidth As Double = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "StaWid", 9.0), Double)
        Dim Default_StallLength As Double = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "StaLen", 19.0), Double)
        Dim Default_StripeWidth As Double = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", Registry_Key, "StrWid", 0.0), Double)

        Dim The_Quit As Boolean = False
        ' Every pass echoes the current settings and prompts again, so the user can change
        ' parameters, draw several runs and report without restarting the command.
        While The_Quit = False
            Dim The_Message As String = "DS> Angle:" & Default_StallAngle & "°"
            The_Message = The_Message & ", Length:" & Default_StallLength.ToString("0.0")
            The_Message = The_Message & ", Width:" & Default_StallWidth.ToString("0.0")
            The_Message = The_Message & ", Stripe:" & Default_StripeWidth.ToString("0.0")
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "", True)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, The_Message, True)

            Dim The_Prompt_Keyword As New PromptKeywordOptions(vbNewLine & "DS> Option ")
            The_Prompt_Keyword.Keywords.Add("Double")
            The_Prompt_Keyword.Keywords.Add("Params")
            The_Prompt_Keyword.Keywords.Add("Report")
            The_Prompt_Keyword.Keywords.Add("Single")
            ' The remembered style is offered as the default keyword, and the Single or Double
            ' branch stores the last one used so the next pass and the next session offer it.
            The_Prompt_Keyword.Keywords.Default = Default_Method
            The_Prompt_Keyword.AllowNone = True
            Dim The_Prompt_Result As PromptResult = SupExtEditor.ActEdt.GetKeywords(The_Prompt_Keyword)
            ' Any other status, such as a cancel, sets The_Quit and drops to the registry writes
            ' below.
            If The_Prompt_Result.Status = IntelliCAD.EditorInput.PromptStatus.OK Or _
                The_Prompt_Result.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then
                ' The match is made on the uppercased keyword, so "Double" and "Single" reach Case
                ' Else, while the drawing code below compares the original mixed-case text.
                Select Case The_Prompt_Result.StringResult.ToUpper
                    Case "LENGTH"
                        Dim prompt_opts_double As PromptDoubleOptions = New PromptDoubleOptions(vbNewLine & "DS> Stall Length:")
                        prompt_opts_double.DefaultValue = Default_StallLength
                        Dim prompt_resu_double As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt_opts_double)
                        If prompt_resu_double.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Default_StallLength = prompt_resu_double.Value
                        End If
                    Case "PARAMS"
                        Dim The_Rectangle As System.Drawing.Rectangle = SupExtEditor.WindowsRect(SupExtEditor.ActEdt)
                        Dim The_Dialog As DrwParkCls = New DrwParkCls

                        ' The dialog is centered inside the rectangle that WindowsRect returns for
                        ' the active editor.
                        The_Dialog.Top = The_Rectangle.Top + (The_Rectangle.Height - The_Dialog.Height) / 2
                        The_Dialog.Left = The_Rectangle.Left + (The_Rectangle.Width - The_Dialog.Width) / 2

                        ' The angle is shown and read back as an integer text, so a fractional
                        ' stored angle such as 67.5 is rounded when it passes through the dialog.
                        The_Dialog.StaAng.Text = DotNetSupp.GenDouble.ToInteger(Default_StallAngle)
                        The_Dialog.StaLen.Value = Default_StallLength
                        The_Dialog.StaWid.Value = Default_StallWidth
                        The_Dialog.StrWid.Value = Default_StripeWidth
                        IntelliCAD.ApplicationServices.Application.ShowModalDialog(The_Dialog)
                        ' Values are copied back only on OK; on any other result the loop keeps
                        ' the previous settings.
                        If The_Dialog.DialogResult = System.Windows.Forms.DialogResult.OK Then
                            Default_StallAngle = DotNetSupp.GenStrings.ToInteger(The_Dialog.StaAng.Text)
                            Default_StallLength = The_Dialog.StaLen.Value
                            Default_StallWidth = The_Dialog.StaWid.Value
                            Default_StripeWidth = The_Dialog.StrWid.Value
                        End If
                        ' The dialog is disposed on every path through Params, whether it was
                        ' accepted or not.
                        The_Dialog.Dispose()
                        The_Dialog = Nothing
                    Case "REPORT"
                        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Parking Blocks ...")
                        Dim filterlist As New List(Of TypedValue)
                        filterlist.Add(New TypedValue(DxfCode.Operator, "<AND"))
                        filterlist.Add(New TypedValue(DxfCode.Start, "INSERT"))
                        ' The leading backquote makes the asterisk literal, so only names starting
                        ' with "*U" match; these are the anonymous block names that the drawing
                        ' branch creates with BlockAddAnon.
                        filterlist.Add(New TypedValue(DxfCode.BlockName, "`*U*"))
                        ' Requiring the DSMW_XDATA application id leaves out anonymous inserts
                        ' that this command did not tag.
                        filterlist.Add(New TypedValue(DxfCode.ExtendedDataAppId, "DSMW_XDATA"))
                        filterlist.Add(New TypedValue(DxfCode.Operator, "AND>"))
                        Dim the_filter As New SelectionFilter(filterlist.ToArray)
                        Dim the_result As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(the_filter)
                        If (the_result.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
                            Dim stall_area_tot As Double = 0
                            Dim stall_count_tot As Integer = 0
                            Using The_Transaction As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                Using The_DataGridView As New System.Windows.Forms.DataGridView()
                                    The_DataGridView.AllowUserToAddRows = False
                                    The_DataGridView.RowHeadersVisible = False
                                    The_DataGridView.Columns.Add("COL000", "Stalls")
                                    The_DataGridView.Columns.Add("COL001", "Style")
                                    The_DataGridView.Columns.Add("COL002", "Length")
                                    The_DataGridView.Columns.Add("COL003", "Width")
                                    The_DataGridView.Columns.Add("COL004", "Area")
                                    The_DataGridView.Tag = "Parking Report"
                                    For Each The_ObjectId As ObjectId In the_result.Value.GetObjectIds
                                        ' Each selected insert is opened for read inside the
                                        ' transaction, and its DSMW_XDATA values come back as a
                                        ' key/value dictionary.
                                        Dim The_Extended As Dictionary(Of String, String) = SupExtEntity.GetExtended(The_ObjectId.GetObject(OpenMode.ForRead), "DSMW_XDATA")
                                        Dim stall_area As Double
                                        Dim stall_count As Integer
                                        ' AREA and STALLS are matched without regard to case and
                                        ' parsed to numbers; the other columns are taken from the
                                        ' dictionary as text.
                                        For Each The_KeyValuePair As KeyValuePair(Of String, String) In The_Extended
                                            If The_KeyValuePair.Key.ToUpper = "AREA" Then
                                                stall_area = DotNetSupp.GenStrings.ToDouble(The_KeyValuePair.Value)
                                            ElseIf The_KeyValuePair.Key.ToUpper = "STALLS" Then
                                                stall_count = DotNetSupp.GenStrings.ToInteger(The_KeyValuePair.Value)
                                            End If
                                        Next
                                        ' An insert contributes a row and is added to the totals
                                        ' only when both its stall count and its area are
                                        ' positive.
                                        If stall_count > 0 And stall_area > 0 Then
                                            The_DataGridView.Rows.Add(New Object() {stall_count.ToString, The_Extended.Item("STYLE"), The_Extended.Item("LENGTH"), The_Extended.Item("WIDTH"), stall_area.ToString("0.000")})
                                            stall_area_tot = stall_area_tot + stall_area
                                            stall_count_tot = stall_count_tot + stall_count
                                        End If
                                    Next
                                    ' A row of eight-dash strings separates the per-block rows
                                    ' from the totals row.
                                    The_DataGridView.Rows.Add(New Object() {StrDup(8, "-"), StrDup(8, "-"), StrDup(8, "-"), StrDup(8, "-"), StrDup(8, "-")})
                                    ' The totals row fills only the Stalls and Area columns;
                                    ' style, length and width differ between blocks and are left
                                    ' blank.
                                    The_DataGridView.Rows.Add(New Object() {stall_count_tot.ToString, "", "", "", stall_area_tot.ToString("0.000")})
                                    SupExtDataGrid.PromptOutput(The_DataGridView)
                                End Using
                                ' The transaction was used only for reading, and it is committed
                                ' after the grid has been shown.
                                The_Transaction.Commit()
                            End Using
                        End If
                    Case "STRIPE"
                        Dim prompt_opts_double As PromptDoubleOptions = New PromptDoubleOptions(vbNewLine & "DS> Stripe Width:")
                        prompt_opts_double.DefaultValue = Default_StripeWidth
                        Dim prompt_resu_double As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt_opts_double)
                        If prompt_resu_double.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Default_StripeWidth = prompt_resu_double.Value
                        End If
                    Case "WIDTH"
                        Dim prompt_opts_double As PromptDoubleOptions = New PromptDoubleOptions(vbNewLine & "DS> Stall Width:")
                        prompt_opts_double.DefaultValue = Default_StallWidth
                        Dim prompt_resu_double As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(prompt_opts_double)
                        If prompt_resu_double.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Default_StallWidth = prompt_resu_double.Value
                        End If
                    Case Else
                        ' Storing the chosen style here makes it the next default and the value
                        ' recorded in the xdata.
                        Default_Method = The_Prompt_Result.StringResult
                        Dim The_Prompt_Point_1 As New PromptPointOptions(vbNewLine & "DS> First Point:")
                        Dim The_Prompt_Result_1 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(The_Prompt_Point_1)
                        If (The_Prompt_Result_1.Status = PromptStatus.OK) Then
                            Dim The_Prompt_Point_2 As New PromptPointOptions(vbNewLine & "DS> Second Point:")
                            ' The second pick is rubber-banded from the first point, and the two
                            ' picks define the direction and length of the run.
                            The_Prompt_Point_2.UseBasePoint = True : The_Prompt_Point_2.BasePoint = The_Prompt_Result_1.Value
                            Dim The_Prompt_Result_2 As PromptPointResult = SupExtEditor.ActEdt.GetPoint(The_Prompt_Point_2)
                            If (The_Prompt_Result_2.Status = PromptStatus.OK) Then

                                Dim The_Point_Lst As New List(Of Point3d)
                                Dim The_Segment_Lst As New List(Of Segment)

                                Dim the_azimuth_dbl As Double = TorneTix.SupExtMath.Azimuth(The_Prompt_Result_1.Value, The_Prompt_Result_2.Value)
                                Dim the_distance_dbl As Double = TorneTix.SupExtMath.Distance(The_Prompt_Result_1.Value, The_Prompt_Result_2.Value, False)

                                ' The stripes are built around the origin in block coordinates and
                                ' placed in the drawing only by inserting the block at the first
                                ' picked point.
                                Dim the_base_pnt As New Point3d(0, 0, 0)
                                Dim the_alph_pnt As Point3d = TorneTix.SupExtMath.PntPolar(the_base_pnt, the_azimuth_dbl, the_distance_dbl, Double.MinValue)

                                ' The first segment is the baseline, running from the origin for
                                ' the picked distance along the picked azimuth.
                                The_Segment_Lst.Add(New Segment(the_base_pnt, the_alph_pnt))
                                ' At 90 degrees the stripes are one stall width apart along the
                                ' baseline, and that width is used as the loop step.
                                Dim the_start_inc_dbl As Double = Default_StallWidth
                                ' The exact comparison means any angle other than exactly 90, even
                                ' 89.999, takes the computed spacing below.
                                If Default_StallAngle.Equals(90.0) = False Then
                                    Dim the_beta_pnt As New Point3d(0, 0, 0)
                                    Dim the_beta1_pnt As Point3d = TorneTix.SupExtMath.PntPolar(New Point3d, Default_StallAngle, Default_StallLength, Double.MinValue)
                                    ' beta2 and beta3 are points on a line offset one stall width
                                    ' to the left of the stripe drawn at the stall angle, taken at
                                    ' the stripe's start and at its far end.
                                    Dim the_beta2_pnt As Point3d = TorneTix.SupExtPoint3d.PointLeft(New Point3d, the_beta1_pnt, 0, Default_StallWidth)
                                    Dim the_beta3_pnt As Point3d = TorneTix.SupExtPoint3d.PointLeft(New Point3d, the_beta1_pnt, Default_StallLength, Default_StallWidth)
                                    ' That offset line is intersected through PntIntDirDir with a
                                    ' direction toward (0, 100), and the Y of the resulting point
                                    ' is used as the stripe spacing for angled stalls.
                                    TorneTix.SupExtMath.PntIntDirDir(Nothing, New Point3d(0, 100.0, 0), the_beta2_pnt, the_beta3_pnt, the_beta_pnt)

                                    the_start_inc_dbl = the_beta_pnt.Y
                                End If
                                ' The first stripe always sits one stall width from the start,
                                ' even when angled stalls use a different step. With distance 100,
                                ' width 9 and 90 degrees, stripes fall at 9, 18, … 99, giving 11
                                ' stripes.
                                For the_i_dbl As Double = Default_StallWidth To the_distance_dbl Step the_start_inc_dbl
                                    ' A stripe within 0.1 of the far end is skipped. With distance
                                    ' 99 and width 9, the one at 99 is dropped, so the end of the
                                    ' run gets no stripe.
                                    If DotNetSupp.GenDouble.FuzzEqual(the_i_dbl, the_distance_dbl, 0.1) = False Then

                                        ' Each stripe base is also collected as a point, and the
                                        ' points are added to the block as point entities.
                                        Dim the_j_pnt As Point3d = TorneTix.SupExtMath.PntPolar(the_base_pnt, the_azimuth_dbl, the_i_dbl, Double.MinValue)
                                        The_Point_Lst.Add(the_j_pnt)

                                        ' Stripe directions are the azimuth plus or minus the
                                        ' stall angle, with 180 added for a half turn, so angles
                                        ' are combined in the same units that Azimuth returns.
                                        If The_Prompt_Result.StringResult = "Single" Then
                                            Dim first_pnt As Point3d = TorneTix.SupExtMath.PntPolar(the_j_pnt, the_azimuth_dbl + Default_StallAngle, Default_StallLength, Double.MinValue)
                                            The_Segment_Lst.Add(New Segment(the_j_pnt, first_pnt))
                                        ElseIf The_Prompt_Result.StringResult = "Double" Then

                                            Dim first_pnt As New Point3d(0, 0, 0)
                                            Dim secnd_pnt As New Point3d(0, 0, 0)
                                            ' For Double, the side the stall angle is applied from
                                            ' depends on whether the azimuth is below 180. In both
                                            ' cases a second stripe is drawn in the opposite
                                            ' direction, giving a row of stalls on each side of
                                            ' the baseline.
                                            If the_azimuth_dbl < 180 Then
                                                first_pnt = TorneTix.SupExtMath.PntPolar(the_j_pnt, the_azimuth_dbl + Default_StallAngle, Default_StallLength, Double.MinValue)
                                                secnd_pnt = TorneTix.SupExtMath.PntPolar(the_j_pnt, the_azimuth_dbl + Default_StallAngle + 180, Default_StallLength, Double.MinValue)
                                            Else
                                                first_pnt = TorneTix.SupExtMath.PntPolar(the_j_pnt, the_azimuth_dbl - Default_StallAngle, Default_StallLength, Double.MinValue)
                                                secnd_pnt = TorneTix.SupExtMath.PntPolar(the_j_pnt, the_azimuth_dbl - Default_StallAngle + 180, Default_StallLength, Double.MinValue)
                                            End If

                                            The_Segment_Lst.Add(New Segment(the_j_pnt, first_pnt))
                                            The_Segment_Lst.Add(New Segment(the_j_pnt, secnd_pnt))

                                        End If

                                    End If
                                Next
                                ' The count comes from rounded values with integer division:
                                ' distance 100.4 and width 8.6 give 100 \ 9 = 11. The width must
                                ' round to a nonzero value, since integer division by zero throws.
                                Dim stall_count As Integer = Math.Round(the_distance_dbl) \ Math.Round(Default_StallWidth)
                                ' Area is picked length times stall length, for example 100 × 19 =
                                ' 1900. The Double style doubles both area and count.
                                Dim stall_area_dbl As Double = the_distance_dbl * Default_StallLength

                                If The_Prompt_Result.StringResult = "Double" Then
                                    stall_count = stall_count * 2
                                    stall_area_dbl = stall_area_dbl * 2
                                End If

                                ' The block definition, its entities, the insert and the xdata are
                                ' all created in one transaction, so nothing is kept unless Commit
                                ' is reached.
                                Using The_Transaction As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim ModelTableRecord As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                                    ' Each run gets its own anonymous block, which is why Report
                                    ' filters on the *U name pattern.
                                    Dim The_BlockTableRecord As BlockTableRecord = SupExtDatabase.BlockAddAnon(SupExtDatabase.ActDbs)
                                    For Each pline As Segment In The_Segment_Lst
                                        ' Every segment, including the baseline, becomes a
                                        ' polyline drawn with the stripe width, which may be 0.
                                        SupExtBlockRec.AddPolyline(The_BlockTableRecord, pline.BegPnt, pline.EndPnt, Default_StripeWidth)
                                    Next
                                    For Each point As Point3d In The_Point_Lst
                                        SupExtBlockRec.AddPoint(The_BlockTableRecord, point)
                                    Next

                                    ' The block is inserted at the first picked point with scale 1
                                    ' and rotation 0; the rotation is already built into the block
                                    ' geometry through the azimuth.
                                    Dim The_BlockReference As BlockReference = SupExtBlockRec.AddInsert(ModelTableRecord, The_BlockTableRecord, The_Prompt_Result_1.Value, 1.0, 0.0, Nothing)
                                    ' These keys and formats are what Report reads back: Stalls
                                    ' and Area are parsed as numbers, while Style, Length and
                                    ' Width are shown as stored.
                                    Dim The_Dictionary As New Dictionary(Of String, String)
                                    The_Dictionary.Add("Stalls", stall_count.ToString)
                                    The_Dictionary.Add("Style", Default_Method)
                                    The_Dictionary.Add("Length", Default_StallLength.ToString("0.0"))
                                    The_Dictionary.Add("Width", Default_StallWidth.ToString("0.0"))
                                    The_Dictionary.Add("Area", stall_area_dbl.ToString("0.000"))
                                    Call SupExtEntity.SetExtended(The_BlockReference, The_Dictionary, "DSMW_XDATA")
                                    The_Transaction.Commit()
                                End Using
                                ' The screen is refreshed after the commit, so the new insert
                                ' shows before the next prompt.
                                SupExtEditor.ActEdt.UpdateScreen()
                            End If
                        End If
                End Select
            Else
                ' Leaving the loop this way is the only path to the registry writes.
                The_Quit = True
            End If
        End While

        ' All six settings are written back, including ones the user did not change, so the next
        ' run starts from the last values used.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "DrwEdg", Default_Edge)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "DrwMth", Default_Method)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "StaAng", Default_StallAngle)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "StaWid", Default_StallWidth)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "StaLen", Default_StallLength)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", Registry_Key, "StrWid", Default_StripeWidth)

    End Sub

End Module
