' A dialog that sets the coordinate system of the active drawing. The user can type a name or EPSG
' number, pick one from a list, read one from a .prj file, or read the one stored in another DWG.
' Every route ends in SysNam_Validated, which normalises the text and fills the number, unit and
' description boxes. Accept_Click sends the code to Project.DwgCodeSet and can also zoom to,
' outline, and set drawing units from the system's extents. The checkbox states are loaded from
' the registry when the form loads and saved when it closes.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.Runtime
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class PrjDwgSysSet
    ''' <summary>
    ''' Registry subkey for this form's options and the help topic key; it is assigned before
    ''' InitializeComponent runs.
    ''' </summary>
    Private ObjKey As String
    Public Sub New()
        MyBase.New()
        ObjKey = "PrjDwgSys"
        InitializeComponent()
    End Sub
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        If GenStrings.IsValid(SysNam.Text) = True Then
            Using DBTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim MSpcDef As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                ' The details are read before the code is stored.
                Dim PrjDef As Project.PrjDatRec = Project.SystemDetails(SysNam.Text)
                ' OrElse skips DwgCodeSet when the details are invalid, so that case reaches the
                ' "Invalid System" message. "Unable to save" appears only when the details are
                ' valid but DwgCodeSet returns False.
                If PrjDef.ValRes = False OrElse Project.DwgCodeSet(SysNam.Text) = True Then
                    If PrjDef.ValRes = True Then
                        Core.Application.SetSystemVariable("GEOMARKERVISIBILITY", IIf(GeoMrk.Checked = True, 1, 0))
                        If ZomExt.Checked = True Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Zoom Window (" & Format(PrjDef.CrdMin.X, "0.0000") & "," & Format(PrjDef.CrdMin.Y, "0.0000") & ") (" &
                                            Format(PrjDef.CrdMax.X, "0.0000") & "," & Format(PrjDef.CrdMax.Y, "0.0000") & ")", True)
                            ' The extents from SystemDetails frame the window, with 0.05 passed as
                            ' the last argument.
                            SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, PrjDef.CrdMin, PrjDef.CrdMax, 0.05)
                            Dim VecClr As Integer = 1
                            ' These are the two remaining corners of the extents rectangle. With
                            ' CrdMin (0,0) and CrdMax (10,5), VecPt1 is (0,5) and VecPt2 is
                            ' (10,0).
                            Dim VecPt1 As Point3d = New Point3d(PrjDef.CrdMin.X, PrjDef.CrdMax.Y, 0.0#)
                            Dim VecPt2 As Point3d = New Point3d(PrjDef.CrdMax.X, PrjDef.CrdMin.Y, 0.0#)
                            ' Editor vectors are temporary graphics and are not added to the
                            ' database. The four calls trace min, top-left, max, bottom-right and
                            ' back to min.
                            SupExtEditor.ActEdt.DrawVector(PrjDef.CrdMin, VecPt1, VecClr, True)
                            SupExtEditor.ActEdt.DrawVector(VecPt1, PrjDef.CrdMax, VecClr, True)
                            SupExtEditor.ActEdt.DrawVector(PrjDef.CrdMax, VecPt2, VecClr, True)
                            SupExtEditor.ActEdt.DrawVector(VecPt2, PrjDef.CrdMin, VecClr, True)
                            ' Without a screen update the temporary vectors may not show until the
                            ' next redraw.
                            Core.Application.UpdateScreen()
                        End If
                        If DrwExt.Checked = True Then
                            ' The vertices follow the same order as the vectors above, and Closed
                            ' supplies the last edge back to CrdMin. The entity goes into the
                            ' model space record that was opened for write at the start of the
                            ' transaction.
                            Using VecLin As Polyline = New Polyline
                                VecLin.SetDatabaseDefaults()
                                VecLin.AddVertexAt(0, New Point2d(PrjDef.CrdMin.X, PrjDef.CrdMin.Y), 0, 0, 0)
                                VecLin.AddVertexAt(1, New Point2d(PrjDef.CrdMin.X, PrjDef.CrdMax.Y), 0, 0, 0)
                                VecLin.AddVertexAt(2, New Point2d(PrjDef.CrdMax.X, PrjDef.CrdMax.Y), 0, 0, 0)
                                VecLin.AddVertexAt(3, New Point2d(PrjDef.CrdMax.X, PrjDef.CrdMin.Y), 0, 0, 0)
                                VecLin.Closed = True
                                MSpcDef.AppendEntity(VecLin)
                                DBTrans.AddNewlyCreatedDBObject(VecLin, True)
                            End Using
                        End If
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Coordinate System [" & SysNam.Text & "] Set Current.", True)
                        ' The stamp joins date and time with no separator. CInt rounds Rnd()*100,
                        ' so the suffix is an integer from 0 to 100.
                        Core.Application.SetSystemVariable("USERS5", Now.ToString("yyyy-MM-ddHH:mm:ss") & CStr(CInt(Rnd() * 100)))
                        If SetUni.Checked = True Then
                            ' The Tag holds the UnitsValue that SysNam_Validated stored for
                            ' projected systems, or 0 for any other system type.
                            Dim DwgCod As Integer = SysUni.Tag
                            Core.Application.SetSystemVariable("INSUNITS", DwgCod)
                            ' The following settings select decimal degrees with 4 places and
                            ' decimal lengths with 4 places. Angles are measured clockwise, and
                            ' ANGBASE is converted to radians so that zero points along +Y.
                            Core.Application.SetSystemVariable("AUNITS", 0)
                            Core.Application.SetSystemVariable("AUPREC", 4)
                            Core.Application.SetSystemVariable("LUNITS", 2)
                            Core.Application.SetSystemVariable("LUPREC", 4)
                            Core.Application.SetSystemVariable("ANGDIR", 1)
                            Core.Application.SetSystemVariable("ANGBASE", GenMath.Deg2Rad(90))
                            Core.Application.SetSystemVariable("SNAPANG", 0)
                        End If
                        ' The last system used is stored under the PrjGenSet subkey, not under
                        ' this form's own key.
                        GenRegistry.RegPutValue("MapWorks", "PrjGenSet", "LstSrc", SysNam.Text)
                        ' The form closes only on success, so it stays open after either error
                        ' message.
                        Close()
                    Else
                        MsgBox("Invalid System Specified", vbExclamation)
                    End If
                Else
                    MsgBox("Unable to save system", vbExclamation, Me.Text)
                End If
                ' Commit runs on every branch, including the two error branches.
                DBTrans.Commit()
            End Using
        Else
            MsgBox("No System Designated", vbExclamation, Me.Text)
        End If
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub
    Private Sub DwgSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DwgSel.Click
        Using DwgFil As OpenFileDialog = New OpenFileDialog()
            DwgFil.Filter = "CAD Drawing Files (*.dwg)|*.dwg"
            DwgFil.Title = "Select DWG File"
            DwgFil.Multiselect = False
            If DwgFil.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim SysCod As String = ""
                Dim DwgNam As String = DwgFil.FileName

                ' A side database with no default drawing and no document reads the file without
                ' opening it in the editor. CloseInput(True) loads it fully and releases the file.
                Using IcdDbs As Database = New Database(False, True)
                    IcdDbs.ReadDwgFile(DwgNam, Teigha.DatabaseServices.FileOpenMode.OpenForReadAndReadShare, True, "")
                    IcdDbs.CloseInput(True)
                    Using DBTrans As Transaction = IcdDbs.TransactionManager.StartTransaction
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Drawing System ... ", False)
                        GenSystem.DoEvents()
                        ' The first xrecord value is a version tag. For "2.0A" the second value is
                        ' an EPSG number that is turned into an alias; for "7.0" it is the code
                        ' itself. With any other tag, or no xrecord, SysCod stays empty and the
                        ' text box is left unchanged.
                        Using XRcbRst As Teigha.DatabaseServices.ResultBuffer = SupExtDatabase.XRecordGet(IcdDbs, "MapWorks", "ProjCode")
                            If XRcbRst IsNot Nothing Then
                                If XRcbRst.AsArray(0).Value.ToString = "2.0A" Then
                                    SysCod = Project.FindAliasFromEpsg(XRcbRst.AsArray(1).Value)
                                ElseIf XRcbRst.AsArray(0).Value.ToString = "7.0" Then
                                    SysCod = XRcbRst.AsArray(1).Value
                                End If
                            End If
                        End Using
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Drawing System ... Done.", True)
                        GenSystem.DoEvents()
                        DBTrans.Commit()
                    End Using
                End Using
                If GenStrings.IsValid(SysCod) = True Then
                    SysNam.Text = SysCod
                    ' The handler ignores its arguments, so Nothing is passed to rerun
                    ' normalisation after the code is filled in.
                    SysNam_Validated(Nothing, Nothing)
                End If
            End If
        End Using
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwExt", DrwExt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GeoMrk", GeoMrk.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SetUni", SetUni.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomExt", ZomExt.Checked)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' The product prefix is added to the title only when no debugger is attached.
        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        DrwExt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwExt", False)
        GeoMrk.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GeoMrk", False)
        ' Only SetUni defaults to checked when no registry value exists yet.
        SetUni.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SetUni", True)
        ZomExt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomExt", False)
        ' The code stored in the drawing is read inside a transaction on the active database, then
        ' validated like any other entry.
        Using DBTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SysNam.Text = Project.DwgCodeGet
            DBTrans.Commit()
        End Using
        SysNam_Validated(Nothing, Nothing)
        ' When the assembly runs from a .bundle folder, the name can only be set through the
        ' selection buttons.
        If My.Application.Info.DirectoryPath.Contains(".bundle") = True Then
            SysNam.ReadOnly = True
        End If
    End Sub
    Private Sub PrjSel_Click(sender As Object, e As EventArgs) Handles PrjSel.Click
        Using PrjFil As OpenFileDialog = New OpenFileDialog()
            PrjFil.Filter = "Projection Definition Files (*.prj)|*.prj"
            PrjFil.Title = "Select Projection File"
            If PrjFil.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The whole .prj text is passed in, and an empty result leaves the text box
                ' unchanged.
                Dim SysCod As String = Project.EvaluatePrjString(IO.File.ReadAllText(PrjFil.FileName))
                If GenStrings.IsValid(SysCod) = True Then
                    SysNam.Text = SysCod
                    SysNam_Validated(Nothing, Nothing)
                End If
            End If
        End Using
    End Sub
    Private Sub SrcSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SysSel.Click
        ' The current text is passed to SelectSystem.
        Dim SysCod As String = Project.SelectSystem(SysNam.Text)
        If GenStrings.IsValid(SysCod) = True Then
            SysNam.Text = SysCod
            SysNam_Validated(Nothing, Nothing)
        End If
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' All entry routes call this handler, and Accept relies on the SysUni.Tag it sets.
    ''' </summary>
    Private Sub SysNam_Validated(sender As Object, e As EventArgs) Handles SysNam.Validated
        If GenStrings.IsValid(SysNam.Text) = True Then
            ' Numeric text is taken as an EPSG code and replaced with its alias before the lookup.
            If IsNumeric(SysNam.Text) = True Then
                SysNam.Text = Project.FindAliasFromEpsg(CInt(SysNam.Text))
            End If
            Dim PrjDef As Project.PrjDatRec = Project.SystemDetails(SysNam.Text)
            ' If the lookup fails, the number, unit and description boxes keep whatever they held
            ' before.
            If PrjDef.ValRes = True Then
                SysNam.Text = PrjDef.AutCod
                SysNum.Text = PrjDef.EpsCod
                ' Unit text and Tag are set only for system type "P"; for other types Tag becomes
                ' 0 and SysUni.Text is not changed.
                If PrjDef.SysTyp = "P" Then
                    Select Case PrjDef.UniVal
                        Case UnitsValue.Feet
                            SysUni.Text = "INTFT"
                        Case UnitsValue.Meters
                            SysUni.Text = "METER"
                        Case UnitsValue.USSurveyFeet
                            SysUni.Text = "SVYFT"
                        Case Else
                            SysUni.Text = "OTHER"
                    End Select
                    SysUni.Tag = PrjDef.UniVal
                Else
                    SysUni.Tag = 0
                End If
                SysDes.Text = PrjDef.DesStr
                If GenStrings.IsValid(SysUni.Text) = True Then
                    ' The unit is appended in GenStrings' Proper case form, followed by the
                    ' reference system after a slash if one exists.
                    SysDes.Text &= " " & GenStrings.ToCase(SysUni.Text, GenStrings.CaseMethod.Proper)
                End If
                If GenStrings.IsValid(PrjDef.SysRef) Then
                    SysDes.Text &= " / " & PrjDef.SysRef
                End If
            End If
        Else
            ' Empty text clears the derived boxes but leaves SysUni.Tag as it was.
            SysNum.Text = ""
            SysUni.Text = ""
            SysDes.Text = ""
        End If
    End Sub
End Class
