Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenForms

Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices.Core.Application

Public Class PntAddGrid
    Dim ObjKey As String = "PntAddGrd"

    ''' <summary>
    ''' This builds every grid point in memory first and then posts them all with one Points.Add
    ''' call.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles Accept.Click

        ' --------------------------------
        ' - Check for any blank fields -
        ' --------------------------------
        Dim AllFld As Boolean = True
        ' Only empty text counts as blank here. The elevation, description and group fields are
        ' not checked.
        If LowNor.Text = "" Then AllFld = False
        If LowEas.Text = "" Then AllFld = False
        If HghNor.Text = "" Then AllFld = False
        If HghEas.Text = "" Then AllFld = False
        If IntVer.Text = "" Then AllFld = False
        If IntHor.Text = "" Then AllFld = False
        ' ------------------------------------------------------
        ' - Use a surface elevation when it is not a number -
        ' ------------------------------------------------------
        Dim AutoElv As Boolean = False
        If IsNumeric(PntElv.Text) Then
            ' A number above Short.MaxValue (32767) is not used as an elevation; it is taken as a
            ' surface name. So "40000" is looked up as a surface, while "125.5" is used as is.
            If ToDouble(PntElv.Text) > Short.MaxValue Then
                AutoElv = True
            End If
        Else
            ' Any text that is not numeric is read as a surface name, and that includes a blank
            ' entry.
            AutoElv = True
        End If

        ' -------------------------------
        ' - add the points to the drawing
        ' -------------------------------
        If AllFld Then
            ' The transaction is committed even when no points qualify.
            Using _Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' ---------------------------------------------------
                ' - Build up the dataset for the transform function -
                ' ---------------------------------------------------
                Dim PntSet As New List(Of SurveyPoint)
                Dim StartNor As Double = ToDouble(LowNor.Text)
                Dim EndNor As Double = ToDouble(HghNor.Text)
                Dim StpNor As Double = ToDouble(IntVer.Text)
                ' The sign of the interval sets the direction. With a positive step, LowNor must
                ' not be above HghNor. With a negative step, it must not be below it. Otherwise no
                ' rows are made.
                Dim GOAhead As Boolean = StpNor >= 0.0
                ' The position is a running sum. An end value that the step does not divide
                ' evenly, or rounding in the sum, can leave the far edge off the grid. For
                ' example, 100 to 110 by 5 gives 100, 105 and 110, but 100 to 110 by 4 gives 100,
                ' 104 and 108.
                Dim ThisNor As Double = StartNor
                ' ------------------------------------------------------------------
                ' - Step up when the northing interval is positive or zero, -
                ' - step down when it is negative                            -
                ' ------------------------------------------------------------------
                Do While If(GOAhead, ThisNor <= EndNor, ThisNor >= EndNor)
                    ' -------------------------------------------------------------
                    ' - Calculate the coordinates for this POINT and ADD to Data -
                    ' -------------------------------------------------------------
                    Dim StartEas As Double = ToDouble(LowEas.Text)
                    ' The easting values are read again and ThisEas is reset for every row, so
                    ' each row starts at LowEas.
                    Dim EndEas As Double = ToDouble(HghEas.Text)
                    Dim StpEas As Double = ToDouble(IntHor.Text)
                    Dim ChkEas As Boolean = StpEas >= 0.0
                    Dim ThisEas As Double = StartEas
                    ' ------------------------------------------------------------------
                    ' - Step up when the easting interval is positive or zero, -
                    ' - step down when it is negative                           -
                    ' ------------------------------------------------------------------
                    Do While If(ChkEas, ThisEas <= EndEas, ThisEas >= EndEas)
                        ' -------------------------------------------------------------
                        ' - Calculate the coordinates for this POINT and ADD to Data -
                        ' -------------------------------------------------------------
                        Dim Pt As New SurveyPoint
                        Pt.Point = "<Auto>"
                        Pt.Northing = ThisNor
                        Pt.Easting = ThisEas
                        If Not AutoElv Then
                            Pt.Elevation = ToDouble(PntElv.Text)
                        Else
                            Pt.Elevation = Surfaces.ElevAtPoint(Pt.Location, PntElv.Text)
                        End If
                        Pt.RawDescription = PntDes.Text
                        PntSet.Add(Pt)
                        ' ------------------------------------------------
                        ' - Bump to the next POINT location              +
                        ' - We do this now so the loops must NOT be tied +
                        ' - to the last POINT processed in the dataset  +
                        ' - but to the last POINT Calculated by the     +
                        ' - value loops                                 +
                        ' ------------------------------------------------
                        ThisEas += StpEas
                        ' A zero easting interval gives one column at LowEas. Without this exit,
                        ' the row loop would never end.
                        If StpEas = 0.0 Then Exit Do
                    Loop
                    ' ------------------------------------------------
                    ' - Bump to the next POINT location              +
                    ' - We do this now so the loops must NOT be tied +
                    ' - to the last POINT processed in the dataset  +
                    ' - but to the last POINT Calculated by the     +
                    ' - value loops                                 +
                    ' ------------------------------------------------
                    ThisNor += StpNor
                    ' A zero northing interval gives one row at LowNor. Without this exit, the
                    ' grid would never end.
                    If StpNor = 0.0 Then Exit Do
                Loop
                ' -----------------------------------
                ' - Now go actually add the Data now -
                ' -----------------------------------
                If PntSet.Count > 0 Then
                    ActEdt.EchoString("DS> Posting Points to Drawing ... ", False)
                    ' This lets the message show before the points are posted.
                    GenSystem.DoEvents()
                    Points.Add(PntSet, False, PntGrp.Text)
                    ActEdt.EchoString("DS> Posting Points to Drawing ... Done.", True)
                    GenSystem.DoEvents()
                Else
                    ActEdt.EchoString("DS> No Qualifying Points Found !!!", True)
                    GenSystem.DoEvents()
                End If
                ' --------------------------------
                ' - Lets clean up now and leave. -
                ' --------------------------------
                _Trans.Commit()
                Me.Close()
            End Using
            Me.Close()
        Else
            ' -------------------------------
            ' - One or more fields are blank
            ' -------------------------------
            MsgBox("One or more fields are blank", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub    ' gets the values for the points

    Private Sub Cancel_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles Cancel.Click

        ' -----------------------------
        ' - Do nothing and leave here -
        ' -----------------------------
        Me.Close()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' ---------------------------------
        ' - Set colors before we do much -
        ' ---------------------------------
        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If
        ' ------------------------------
        ' - Add our name to the label -
        ' ------------------------------
        If Not Debugger.IsAttached Then
            ' The product prefix is added only when no debugger is attached.
            Me.Text = "MapWorks " & Me.Text
        End If
        ' -----------------------------
        ' - In this modal dialog setup -
        ' -----------------------------
        Using _Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            ' --------------------------
            ' - Fill the control values -
            ' --------------------------
            PntElv.Items.AddRange(KeyArray(Surfaces.GetNameDict))
            ' The default is numeric, so a fixed elevation of zero is used unless a surface name
            ' is chosen.
            PntElv.Text = "0.00"
            ' ----------------------------------------------
            ' - Add our current group names to the control -
            ' ----------------------------------------------
            Dim GrpNam As List(Of String) = Points.GroupNames
            If GrpNam.Count > 0 Then
                PntGrp.Items.AddRange(GrpNam.ToArray)
                ' The first existing group is preselected. With no groups, the combo box is left
                ' empty.
                PntGrp.Text = PntGrp.Items(0)
            End If
            ' -----------------------------------
            ' - Set the current interval values -
            ' -----------------------------------
            Dim Pt As Point2d = GetSystemVariable("SNAPUNIT")
            ' The default intervals come from SNAPUNIT. X is the easting (horizontal) step and Y
            ' is the northing (vertical) step.
            IntHor.Text = Format(Pt.X, "0.00")
            IntVer.Text = Format(Pt.Y, "0.00")
            _Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' The dialog is hidden while the user picks two corners, which fill the coordinate window.
    ''' </summary>
    Private Sub PntPik_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles PntPik.Click

        ' -------------------
        ' - Hide the dialog -
        ' -------------------
        ActEdt.FormHide(Me, False)
        ' -------------------------------------------------------------------
        ' - Get the current SNAP setting and save then set the Geometry to -
        ' - the requested intervals here just for the user pick session   -
        ' -------------------------------------------------------------------
        Dim SnapMod As Short = GetSystemVariable("SNAPMODE")
        Dim SnapPnt As Point2d = GetSystemVariable("SNAPUNIT")
        ' Snap is forced on with the typed intervals so the picked corners land on the grid.
        ' IntHor and IntVer must hold numbers at this point.
        Try
        SetSystemVariable("SNAPMODE", 1S)
        SetSystemVariable("SNAPUNIT", New Point2d(ToDouble(IntHor.Text), ToDouble(IntVer.Text)))
        ' -----------------------------------------
        ' - Tell the user SNAP is on temporarily. -
        ' -----------------------------------------
        If SnapMod = 0S Then
            ActEdt.EchoString("DS> SnapMode Temporarily Turned On ...", True)
        End If
        ' ---------------------------
        ' - Get the FIRST selection -
        ' ---------------------------
        Dim PntOp As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim PntRs As PromptPointResult = ActEdt.GetPoint(PntOp)
        If PntRs.Status = PromptStatus.OK Then
            ' ----------------------------
            ' - Get the SECOND selection -
            ' ----------------------------
            Dim CorOp As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PntRs.Value)
            Dim CorRs As PromptPointResult = ActEdt.GetCorner(CorOp)
            If CorRs.Status = PromptStatus.OK Then
                ' -------------------------------------------------------------
                ' - Now create the post-snap values and return them as text -
                ' -------------------------------------------------------------
                Dim ExStg As New Extents3d
                ' Extents3d sorts the two picks, so the corners can be picked in any diagonal
                ' order. Picks at (50,20) and (10,80) give low N20 E10 and high N80 E50.
                ExStg.AddPoint(PntRs.Value)
                ExStg.AddPoint(CorRs.Value)
                ' Y maps to northing and X maps to easting.
                LowNor.Text = Format(ExStg.MinPoint.Y, "0.00")
                LowEas.Text = Format(ExStg.MinPoint.X, "0.00")
                HghNor.Text = Format(ExStg.MaxPoint.Y, "0.00")
                HghEas.Text = Format(ExStg.MaxPoint.X, "0.00")
            End If
        End If
        Finally
        ' ---------------------------------
        ' - Restore the saved SNAP values -
        ' ---------------------------------
        SetSystemVariable("SNAPUNIT", SnapPnt)
        ' The saved settings are restored whether or not the pick was cancelled. SNAPUNIT is
        ' restored before SNAPMODE.
        SetSystemVariable("SNAPMODE", SnapMod)
        ' -------------------
        ' - Show the dialog -
        ' -------------------
        ActEdt.FormShow(Me, False)
        End Try

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ' --------------------------
        ' - Go show the help page. -
        ' --------------------------
        ActEdt.ShowHelp(ObjKey)

    End Sub
End Class
