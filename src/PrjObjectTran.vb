' Reprojects drawing entities from one named coordinate system to another through a dialog.
' Picking objects or taking all of model space fills OidLst, and CalculateProjection then shows
' the combined extents of those objects and the transformed corners, and enables Accept once both
' system names are filled in. Accept transforms the stored ids inside one transaction through
' ProjectX and scales DIMSCALE by its UnitScale. It then splits the view into two zoomed
' viewports, zooms once, or leaves the view alone, depending on the chosen end option. System
' names and end options are read from the registry on load and written back on every close.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports Application = IntelliCAD.ApplicationServices.Core.Application
Imports DotNetSupp

Public Class PrjObjectTran : Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Corners of the combined extents of OidLst in source coordinates, set by CalculateProjection
    ''' and used later to zoom the original-side viewport.
    ''' </summary>
    Private OrgMin, OrgMax As Point3d
    ''' <summary>
    ''' The two source corners passed through TransformPoint; they are only those two points'
    ''' images, not the extents of the whole transformed selection.
    ''' </summary>
    Private PrjMin, PrjMax As Point3d
    ''' <summary>
    ''' Replaced, never appended to, by each model-space or picked selection.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Serves both as the registry key for the end options and as the help topic.
    ''' </summary>
    Private ObjKey As String = "PrjObjTrn"
#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        'Set transform and transform the objects.
        Using DwgTrs As Transaction = ActDbs.TransactionManager.StartTransaction
            ' ProjectX is built from the current text of both system boxes and is disposed before
            ' the transaction commits.
            Using PrjX As New ProjectX(SrcTxt.Text, TarTxt.Text)
                Dim SrcNum As Integer
                ' DIMSCALE is multiplied by the unit scale, so a DIMSCALE of 2 with a UnitScale of
                ' 0.5 becomes 1; any failure reading or setting it is ignored so the transform
                ' still runs.
                Try
                    Dim OrgDim = CDbl(Application.GetSystemVariable("DIMSCALE"))
                    Application.SetSystemVariable("DIMSCALE", OrgDim * PrjX.UnitScale)
                Catch ex As System.Exception
                End Try
                ' The returned collection's count is shown against the selection size, giving for
                ' example "(8) of (10) Objects Transformed."
                SrcNum = PrjX.TransformObjects(OidLst).Count
                EchoString(ActEdt, "DS> (" & SrcNum & ") of (" & OidLst.Count & ") Objects Transformed.", True)
            End Using
            DwgTrs.Commit()
        End Using
        'Check if we want final results.
        If EndPts.Checked Then
            ' Command echo is turned off while the scripted commands below run and is turned back
            ' on only at the end of this branch.
            Application.SetSystemVariable("CMDECHO", 0)
            Using OptOld As New ResultBuffer
                ' Each 5005 entry is one command token; RunCommand receives them in order as a
                ' -VPORTS request for two vertical viewports.
                OptOld.Add(New TypedValue(5005, "_-VPORTS"))
                OptOld.Add(New TypedValue(5005, "_2"))
                OptOld.Add(New TypedValue(5005, "_V"))
                OptOld.Add(New TypedValue(5005, ""))
                ' Zooming happens only when RunCommand returns 5100; viewport 3 then shows the
                ' original extents and viewport 2 the projected ones, each with the 0.05 margin
                ' passed to ZoomWindow.
                If RunCommand(OptOld) = 5100 Then
                    Application.SetSystemVariable("CVPORT", CShort(3))
                    ZoomWindow(ActEdt, OrgMin, OrgMax, 0.05F)
                    Application.SetSystemVariable("CVPORT", CShort(2))
                    ZoomWindow(ActEdt, PrjMin, PrjMax, 0.05F)
                End If
            End Using
            'Catch the selected objects not having an associated dimension style.
            Using FixLay As New ResultBuffer
                ' This dimension style command runs whether or not the viewport split succeeded.
                FixLay.Add(New TypedValue(5005, "_-DIMSTYLE"))
                FixLay.Add(New TypedValue(5005, "_A"))
                FixLay.Add(New TypedValue(5005, "_ALL"))
                FixLay.Add(New TypedValue(5005, ""))
                RunCommand(FixLay)
            End Using
            Application.SetSystemVariable("CMDECHO", 1)
        ElseIf EndZom.Checked Then
            ' This zoom covers only the projected extents with no margin; when neither option is
            ' checked the view is left unchanged.
            ZoomWindow(ActEdt, PrjMin, PrjMax, 0F)
        End If
        ' Closing raises FormClosing, which saves the current settings.
        Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ObjSel.Focus()
    End Sub

    ''' <summary>
    ''' Runs on Cancel as well as Accept, so typed system names persist even when nothing is
    ''' transformed; the names share the PrjGenSet key and the end options use ObjKey.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Record the event selection.
        GenRegistry.RegPutValue("MapWorks", "PrjGenSet", "LstSrc", SrcTxt.Text)
        GenRegistry.RegPutValue("MapWorks", "PrjGenSet", "LstTar", TarTxt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EndPts", EndPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EndZom", EndZom.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "EndNon", EndNon.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Change the color scheme if dark is enabled
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        'Set the title if we are not debugging.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        'Set settings from past run if appropriate.
        Dim SrcSys As String = CStr(GenRegistry.RegGetValue("MapWorks", "PrjGenSet", "LstSrc", ""))
        Dim TarSys As String = CStr(GenRegistry.RegGetValue("MapWorks", "PrjGenSet", "LstTar", ""))
        ' With no stored values, the two-viewport option defaults on and the other two default
        ' off.
        EndPts.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "EndPts", True))
        EndZom.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "EndZom", False))
        EndNon.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "EndNon", False))
        'Set the dialog control in case no global settings existed.
        If GenStrings.IsValid(SrcSys) And GenStrings.IsValid(TarSys) Then
            SrcTxt.Text = SrcSys
            TarTxt.Text = TarSys
        End If
        'Don't allow editing of the system definition if debugging from a bundle...
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If
    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Validation runs on the restored names so their descriptions appear at once; the handlers
        ' never read their arguments, so Nothing is passed.
        SrcTxt_Validated(Nothing, Nothing)
        TarTxt_Validated(Nothing, Nothing)
    End Sub

    Private Sub MdlSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MdlSel.Click
        ' Every id in model space is collected, whatever its type; the record is only enumerated
        ' here even though it is opened for write.
        OidLst = New List(Of ObjectId)
        Using DwgTrs As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MdlRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            For Each ObjId As ObjectId In MdlRec
                OidLst.Add(ObjId)
            Next
            DwgTrs.Commit()
        End Using
        CalculateProjection()
    End Sub

    Private Sub ObjSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ObjSel.Click
        ' A cancelled or failed prompt leaves the previous selection and extents untouched.
        Dim SelSet As PromptSelectionResult = ActEdt.GetSelection
        If SelSet.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)(SelSet.Value.GetObjectIds)
            CalculateProjection()
        End If
    End Sub

    Private Sub SrcSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SrcSel.Click
        Dim NewSys As String = SelectSystem(SrcTxt.Text)
        If NewSys.Length > 0 Then
            SrcTxt.Text = NewSys
            SrcTxt_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub SrcTxt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SrcTxt.GotFocus
        SrcTxt.SelectAll()
    End Sub

    Private Sub SrcTxt_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles SrcTxt.Validated
        'Return now if we do not have a valid name to parse.
        If Not GenStrings.IsValid(SrcTxt.Text) Then Return
        'Check if the name is numeric.
        If IsNumeric(SrcTxt.Text) Then SrcTxt.Text = FindAliasFromEpsg(CType(SrcTxt.Text, Integer))
        'Load the system data.
        Dim SrcData As PrjDatRec = SystemDetails(SrcTxt.Text)
        SrcDes.Text = DisplayDescription(SrcData)
        ' Objects selected before both systems were named get their extents and Accept now.
        If OidLst.Count > 0 AndAlso Not Accept.Enabled Then CalculateProjection()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TarSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TarSel.Click
        Dim NewSys As String = SelectSystem(TarTxt.Text)
        If NewSys.Length > 0 Then
            TarTxt.Text = NewSys
            TarTxt_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub TarTxt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles TarTxt.GotFocus
        TarTxt.SelectAll()
    End Sub

    Private Sub TarTxt_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles TarTxt.Validated
        'Return now if we do not have a valid name to parse.
        If Not GenStrings.IsValid(TarTxt.Text) Then Return
        'Check if the name is numeric.
        If IsNumeric(TarTxt.Text) Then TarTxt.Text = FindAliasFromEpsg(CType(TarTxt.Text, Integer))
        'Load the system data.
        Dim TarData As PrjDatRec = SystemDetails(TarTxt.Text)
        TarDes.Text = DisplayDescription(TarData)
        ' Same as the source box, so whichever system is named second triggers the pending extent
        ' calculation.
        If OidLst.Count > 0 AndAlso Not Accept.Enabled Then CalculateProjection()
    End Sub

    ''' <summary>
    ''' When either name is empty, the extents and corner boxes are left as they were, but the count
    ''' is refreshed and Accept is disabled; Accept depends only on both names being non-empty, not
    ''' on their being valid.
    ''' </summary>
    Public Sub CalculateProjection()
        If SrcTxt.Text.Length > 0 AndAlso TarTxt.Text.Length > 0 Then
            Dim Ext3d As New Extents3d
            Dim Rast As Boolean = False
            ' The transaction comes from the active document's database directly rather than
            ' through ActDbs.
            Using TmpTrs As Transaction = Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                For Each Oid As ObjectId In OidLst
                    Dim Chk As Integer = 1
                    ' Erased objects are not opened, and objects on locked layers are opened
                    ' anyway; a non-entity id would fail the cast to Entity.
                    Dim ObjEnt As Entity = CType(TmpTrs.GetObject(Oid, OpenMode.ForRead, False, True), Entity)
                    If TypeOf ObjEnt Is RasterImage Then Rast = True
                    If Chk <> 0 Then
                        ' Entities without bounds add nothing to the combined extents.
                        If ObjEnt.Bounds.HasValue Then Ext3d.AddExtents(ObjEnt.GeometricExtents)
                    End If
                Next
                TmpTrs.Commit()
            End Using
            OrgMin = Ext3d.MinPoint : OrgMax = Ext3d.MaxPoint
            ' Northing boxes take Y and easting boxes take X, for both the lower-left and
            ' upper-right corners.
            OrgLLN.Text = Format(OrgMin.Y, FormatStr(4, False))
            OrgLLE.Text = Format(OrgMin.X, FormatStr(4, False))
            OrgLLZ.Text = Format(OrgMin.Z, FormatStr(4, False))
            OrgURN.Text = Format(OrgMax.Y, FormatStr(4, False))
            OrgURE.Text = Format(OrgMax.X, FormatStr(4, False))
            OrgURZ.Text = Format(OrgMax.Z, FormatStr(4, False))
            ' Both corners go through the same source and target names that Accept later hands to
            ' ProjectX.
            PrjMin = TransformPoint(SrcTxt.Text, TarTxt.Text, OrgMin)
            PrjMax = TransformPoint(SrcTxt.Text, TarTxt.Text, OrgMax)
            PrjLLN.Text = Format(PrjMin.Y, FormatStr(4, False))
            PrjLLE.Text = Format(PrjMin.X, FormatStr(4, False))
            PrjLLZ.Text = Format(PrjMin.Z, FormatStr(4, False))
            PrjURN.Text = Format(PrjMax.Y, FormatStr(4, False))
            PrjURE.Text = Format(PrjMax.X, FormatStr(4, False))
            PrjURZ.Text = Format(PrjMax.Z, FormatStr(4, False))
            'Inform the user if a raster image object was selected.
            If Rast Then MsgBox("One or more raster images have been selected as part" & vbCrLf &
                                "of the objects to be projected.  This tool will attempt" & vbCrLf &
                                "to fit the image to the new system but the accuracy of" & vbCrLf &
                                "the projection cannot be guaranteed because CAD engines" & vbCrLf &
                                "do not have the ability the display the change.  As an" & vbCrLf &
                                "example, a rectangular image can become a trapeziod." & vbCrLf &
                                vbCrLf &
                                "Inspect all images after the transformation to determine" & vbCrLf &
                                "if the results are acceptable and make manual adjustments" & vbCrLf &
                                "as necessary.  An accurate polyline will be created on the" & vbCrLf &
                                "same layer as the image for comparison." & vbCrLf,
                                MsgBoxStyle.OkOnly, "Raster Image Detected")
        End If
        ' The count is refreshed even when the extents were skipped, so the dialog always reports
        ' the current selection size.
        ObjRes.Text = "(" & Format(OidLst.Count) & ") Objects Selected"
        Accept.Enabled = SrcTxt.Text.Length > 0 AndAlso TarTxt.Text.Length > 0
    End Sub
End Class
