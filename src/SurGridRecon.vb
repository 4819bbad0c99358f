' Builds a regular elevation grid from 3D faces and points picked in the drawing and writes it to
' a grid file. ObjSel_Click collects the entities' points, drops duplicates and optionally zero
' points, and stores them in WrkPts with their extents in MinPnt and MaxPnt. The cell width and
' height are typed, picked, or taken from a 3DFACE; the two Validated handlers turn them into row
' and column counts over those extents. TarSel_Click sets the target file and GrdOpt. Accept_Click
' then fills the header and matrix and writes the file, and it can only run after a successful
' selection.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports SupExtEditor
Imports SupExtDatabase
Imports SupExtPoint3d
Imports SupExtExtents3d
Imports SupExtEntity
Imports DotNetSupp.GenFiles
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms
Imports GridSupport
Imports ComSurFileIO
Imports AppSupport

Public Class SurGridRecon
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Output format code taken from the save dialog's chosen filter in TarSel_Click and passed
    ''' unchanged to WriteGridFile.
    ''' </summary>
    Private GrdOpt As Integer ' Grid Specifications
    Private GrdHed As GridHeader ' Grid Header Record
    ''' <summary>
    ''' Indexed (row, column), so row 0 lies at NorMin and column 0 at EasMin.
    ''' </summary>
    Private GrdDat(,) As Double ' Grid Data

    ''' <summary>
    ''' Extents of the current working points, set in ObjSel_Click; they stay at the origin until
    ''' the first selection, so the counts then come out as 1.
    ''' </summary>
    Private MinPnt, MaxPnt As Point3d
    Private WrkPts As New List(Of Point3d) ' Working Points

    ''' <summary>
    ''' Used as the registry key for saved options and as the help topic.
    ''' </summary>
    Private ObjKey As String = "SurGrdRec"

    '==========================================================================================
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim EasVlu As Double
        Dim NorVlu As Double
        Dim WrkPtLst As List(Of Point2d)
        Dim Num As Integer
        Dim Src As Point3d

        If (GenStrings.IsValid(CelWid.Text) AndAlso GenStrings.IsValid(CelHgt.Text)) Then
            ' Valid

            If (WrkPts.Count > 0) Then
                ' Have Some Points ...

                '--------------------------------------------------
                GrdHed.HdrStr = ""
                GrdHed.HdrVer = 0
                GrdHed.DesStr = GrdDes.Text
                GrdHed.PrjCod = 0
                GrdHed.DatTim = Now
                GrdHed.EasMin = MinPnt.X
                GrdHed.NorMin = MinPnt.Y
                GrdHed.EasMax = MaxPnt.X
                GrdHed.NorMax = MaxPnt.Y
                GrdHed.ElvMin = MinPnt.Z
                GrdHed.ElvMax = MaxPnt.Z
                GrdHed.NumRow = CInt(NumRow.Text)
                GrdHed.NumCol = CInt(NumCol.Text)
                GrdHed.CelWid = CDbl(CelWid.Text)
                GrdHed.CelHgt = CDbl(CelHgt.Text)
                GrdHed.Rotate = 0.0
                ' Cells that match no working point keep this value.
                GrdHed.NulVal = -32767.0

                '--------------------------------------------------
                Call EchoString(ActEdt(), "DS> Finding Grid Points ... ", False)
                Call DoEvents()

                ' WrkPts is sorted in place before WrkPtLst is built from it, so both lists share
                ' order and an index found in WrkPtLst reads the matching Z from WrkPts.
                WrkPts.Sort(AddressOf Point3dByYX)

                WrkPtLst = New List(Of Point2d)
                For Each Src In WrkPts

                    WrkPtLst.Add(New Point2d(Src.X, Src.Y))
                Next

                '*** Generate Grid Data Matrix ***
                ReDim GrdDat(GrdHed.NumRow - 1, GrdHed.NumCol - 1)
                For Num = 0 To GrdHed.NumRow - 1
                    ' Rows advance north from NorMin; with NorMin 1000 and CelHgt 5, row 3 gives
                    ' 1015.
                    NorVlu = GrdHed.NorMin + Num * GrdHed.CelHgt ' Compute North Value From Row
                    '***Generate East Values for Each Row Value***
                    For Col As Integer = 0 To GrdHed.NumCol - 1
                        '***Generate 2D Values and Assign to Grid ***
                        EasVlu = GrdHed.EasMin + Col * GrdHed.CelWid ' Compute East Value From Column
                        GrdDat(Num, Col) = GrdHed.NulVal ' Set Default For Col Value
                        ' Point2d equality is used, so a cell gets a value only where a working
                        ' point sits at the east/north computed from the column and row. Cells
                        ' with no such point keep the null value.
                        Dim p As Integer = WrkPtLst.IndexOf(New Point2d(EasVlu, NorVlu))
                        If (p > -1) Then
                            GrdDat(Num, Col) = WrkPts(p).Z
                        End If
                    Next
                Next

                '--------------------------------------------------
                Call EchoString(ActEdt(), "DS> Finding Grid Points ... Done.", True)
                Call DoEvents()

                Call EchoString(ActEdt(), "DS> Writing Grid File ... ", False)
                Call DoEvents()

                ' GrdOpt and TarFil come from TarSel_Click and are not checked again here.
                Call WriteGridFile(TarFil.Text, GrdOpt, GrdHed, GrdDat)

                Call EchoString(ActEdt(), "DS> Writing Grid File ... Done.", True)
                Call DoEvents()

                ' The form closes once the file is written, so each grid needs a fresh run of the
                ' dialog.
                Close()
            Else
                ' Have No Point Specification...
                Call MsgBox("No Points Specified!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Text)
            End If
        Else
            ' Have Invalid Values

            Call MsgBox("Specify Cell Width & Height!", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Text)
        End If

    End Sub ' Sub: Accept_Click

    '==========================================================================================
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Call Me.Close()
    End Sub

    '==========================================================================================
    Private Sub CelPik_Click(sender As Object, e As EventArgs) Handles CelPik.Click

        ' Pick Cell Width & Height Within 2D View ...

        Dim Bgn, Ref As PromptPointResult

        Dim BgnOpt As PromptPointOptions
        Dim RefOpt As PromptCornerOptions

        ' The form is hidden so points can be picked in the drawing, and FormShow at the end runs
        ' whether or not a prompt is cancelled.
        Call FormHide(ActEdt(), Me, False)

        BgnOpt = New PromptPointOptions(vbNewLine & "DS> Pick Begin Point:")
        Bgn = ActEdt().GetPoint(BgnOpt)
        If (Bgn.Status = PromptStatus.OK) Then
            ' The corner prompt is anchored at the begin point, and the signed X and Y differences
            ' become width and height, so picking down or left gives negative sizes that the
            ' handlers turn into blank counts.
            RefOpt = New PromptCornerOptions(vbNewLine & "DS> Pick Reference Point (Up/Right):", Bgn.Value)

            Ref = ActEdt().GetCorner(RefOpt)
            If (Ref.Status = PromptStatus.OK) Then
                CelWid.Text = Format(Ref.Value.X - Bgn.Value.X, "F8")
                CelHgt.Text = Format(Ref.Value.Y - Bgn.Value.Y, "F8")

                ' Setting Text in code does not raise Validated, so the handlers are called
                ' directly to refresh the counts.
                Call CelWid_Validated(Nothing, Nothing)
                Call CelHgt_Validated(Nothing, Nothing)
            End If
        End If

        Call FormShow(ActEdt(), Me, False)
    End Sub

    '==========================================================================================
    Private Sub CelHgt_Validated(sender As Object, e As EventArgs) Handles CelHgt.Validated

        ' Validate & Calculate Rows

        Dim Row As Double


        If (ToDouble(CelHgt.Text) > 0.0) Then
            ' Counts include both edges: a span of 100 with height 10 gives 10 + 1 = 11 rows, and
            ' CInt rounds half to even, so a span of 15 gives 2.5 → 2.
            Row = (MaxPnt.Y - MinPnt.Y) / ToDouble(CelHgt.Text)

            NumRow.Text = CStr(CInt(Row + 1.0))
        Else
            ' A zero, negative or unparsable height leaves the count blank.
            NumRow.Text = ""
        End If
    End Sub

    '==========================================================================================
    ' Validate & Calculate Columns

    Private Sub CelWid_Validated(sender As Object, e As EventArgs) Handles CelWid.Validated
        Dim Col As Double

        '--------------------------------------------------
        If (ToDouble(CelWid.Text) > 0.0) Then
            ' Same rule as rows: a span of 40 with width 8 gives 5 + 1 = 6 columns.
            Col = (MaxPnt.X - MinPnt.X) / ToDouble(CelWid.Text)

            NumCol.Text = CStr(CInt(Col + 1.0))
        Else
            NumCol.Text = ""
        End If
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        ' The ignore-zero choice is saved on close and reloaded on the next open.
        Call RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then Call SetDark(Me, AppUseBlu)

        If (Not Debugger.IsAttached) Then Text = "MapWorks " & Text

        ' Load Options ...
        IgnZer.Checked = CBool(RegGetValue("MapWorks", ObjKey, "IgnZer", True))

        '--------------------------------------------------
        Accept.Enabled = False
        '--------------------------------------------------
        Call Cancel.Focus()

    End Sub

    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click

        Dim Lst As List(Of TypedValue)
        Dim Fil As SelectionFilter
        Dim Pmt As PromptSelectionResult

        ' Select Faces & Points & Extract Extents ...

        Dim Enx As Extents3d
        Dim Pts As List(Of Point3d)

        Call FormHide(ActEdt(), Me, False)

        Lst = New List(Of TypedValue)
        ' DXF group code 0 matches entity type, so only 3DFACE and POINT entities can be selected.
        Lst.Add(New TypedValue(0, "3DFACE,POINT"))

        Fil = New SelectionFilter(Lst.ToArray)

        Pmt = ActEdt.GetSelection(Fil)
        If (Pmt.Status = PromptStatus.OK) Then
            ObjRes.Text = "(" & CStr(Pmt.Value.GetObjectIds.Length) & ") Objects"

            Using Act As Transaction = ActDbs().TransactionManager.StartTransaction
                Pts = New List(Of Point3d)

                For Each Id As ObjectId In Pmt.Value.GetObjectIds
                    Dim Ent As Entity = CType(Id.GetObject(OpenMode.ForRead), Entity)

                    ' Cell size is copied from a face's extents only while both boxes are reported
                    ' invalid, so sizes already typed or picked are kept.
                    If (Id.ObjectClass.DxfName = "3DFACE") AndAlso (IsInvalid(CelWid.Text) AndAlso IsInvalid(CelHgt.Text)) Then
                        CelHgt.Text = SupExtExtents3d.Height(Ent.GeometricExtents).ToString("F8")
                        CelWid.Text = SupExtExtents3d.Width(Ent.GeometricExtents).ToString("F8")
                    End If

                    Pts.AddRange(SupExtEntity.Points(Ent, -1.0))
                Next

                ' Develop Extent Data ...
                Call SupExtPoint3d.PurgeDups(Pts, False)
                ' The zero filter runs after the duplicate purge and before the extents, so
                ' dropped points do not widen the grid.
                If (IgnZer.Checked) Then Call PurgeZero(Pts)

                ' Load Working Points ...
                WrkPts.Clear()
                ' Each selection replaces the working points instead of adding to them.
                WrkPts.AddRange(Pts.ToArray)

                ' Set Extents ...
                Enx = SupExtPoint3d.Extents(Pts)
                ' These extents set the grid origin (EasMin, NorMin) and the span the row and
                ' column counts are measured over.
                MinPnt = Enx.MinPoint : MaxPnt = Enx.MaxPoint

                ' Counts are refreshed because the extents have just changed, even if the cell
                ' size has not.
                CelWid_Validated(Nothing, Nothing)
                CelHgt_Validated(Nothing, Nothing)
                CelWid.Enabled = True
                CelHgt.Enabled = True
                CelPik.Enabled = True
                Accept.Enabled = True

                ' Entities were opened for read only; committing ends the transaction.
                Call Act.Commit()
            End Using
        End If

        Call FormShow(ActEdt(), Me, False)
    End Sub

    '==========================================================================================
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        Call ShowHelp(ActEdt(), ObjKey)
    End Sub

    '==========================================================================================
    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click

        Dim Opt As Integer
        Dim Dlg As New SaveFileDialog

        Dlg.Filter = ExtFilters(GrdExportFilters())
        Dlg.Title = "Specify Target File"
        ' An existing file can be chosen without a confirmation prompt.
        Dlg.OverwritePrompt = False
        Dlg.DefaultExt = "msg"

        If (Dlg.ShowDialog = DialogResult.OK) Then
            TarFil.Text = Dlg.FileName

            ' The output option follows the filter the user picked, not the extension typed.
            Opt = GrdOutputOption(FilterString(Dlg))

            GrdOpt = Opt
        End If

    End Sub

End Class
