' Computes traverse coordinates from a grid of survey observations, builds a closure point list
' and writes the points and connecting 3D polylines into the drawing. AddRecord appends
' observation rows to WrkGrd. CoordCalc walks those rows in grid order and writes northing,
' easting and elevation both into the RawNor/RawEas/RawElv cells and into the shared TrvPts list.
' CloLup needs the point numbers it checks to already be in TrvPts, so CoordCalc must run first.
' PltBeg reads the computed grid cells, merges them into the drawing's point set and then draws
' one line per row from occupied point to store point.
Imports DotNetSupp.GenConvert
Imports DotNetSupp.GenStrings
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.FormControls
Imports System.Windows.Forms.DataGridView
Imports DotNetSupp.List

Partial Public Class PntAddTraverse

    Inherits System.Windows.Forms.Form

#Region " Closure Type Properties "

#End Region

#Region " Controls "

#End Region

#Region " Closure "

    ''' <summary>
    ''' Also called directly by CloLup with Nothing arguments, so it must not rely on sender or e.
    ''' </summary>
    Private Sub CloClr_Click(sender As System.Object, e As System.EventArgs) Handles CloClr.Click

        'Clear the Closure List
        CloGrd.Rows.Clear()
        ' Clears the result labels so results from an earlier closure are not shown beside a
        ' rebuilt list.
        ClosureClear()

    End Sub

    Private Sub CloDel_Click(sender As System.Object, e As System.EventArgs) Handles CloDel.Click

        RowDelete(CloGrd)

    End Sub

    Private Sub CloIns_Click(sender As System.Object, e As System.EventArgs) Handles CloIns.Click

        RowInsert(CloGrd)

    End Sub

    ''' <summary>
    ''' Rebuilds CloGrd as the beginning point followed by the store point of each TR row, but only
    ''' when the beginning, ending and compare point numbers are all found in TrvPts.
    ''' </summary>
    Private Sub CloLup_Click(sender As System.Object, e As System.EventArgs) Handles CloLup.Click

        Dim ErrMsg As String
        Dim Indx As Integer
        Dim Item As String
        Dim Point As String

        ' ErrMsg gathers one line per missing point, so the user sees every missing point in a
        ' single message.
        ErrMsg = ""

        'Clear Closure Points
        CloClr_Click(Nothing, Nothing)

        'Get Points
        Indx = PointList.IndexOf(TrvPts, BegNum.Text)
        ' Indx is used only as a found flag, and each lookup overwrites it.
        If Indx = -1 Then ErrMsg += "Beginning Point Not Found!" & vbCrLf
        Indx = PointList.IndexOf(TrvPts, EndNum.Text)
        If Indx = -1 Then ErrMsg += "Ending Point Not Found!" & vbCrLf
        Indx = PointList.IndexOf(TrvPts, CmpNum.Text)
        If Indx = -1 Then ErrMsg += "Compare Point Not Found!" & vbCrLf
        If ErrMsg = "" Then

            'Add Beginning Point
            CloGrd.Rows.Add(New Object() {BegNum.Text})

            'Add Points
            For C = 0 To WrkGrd.RowCount - 1 - 1

                ' The loop runs C from 0 to RowCount - 2, so the last grid row is never read; with
                ' 5 rows, C takes 0 to 3.
                Item = WrkGrd("ShtCod", C).Value.ToString
                Point = WrkGrd("StoPnt", C).Value.ToString
                ' The beginning point is skipped because it was already added first, and the point
                ' in EndFor is also left out. A store point that appears on several TR rows is
                ' added once for each of those rows.
                If Item = "TR" AndAlso Point <> BegNum.Text AndAlso Point <> EndFor.Text Then
                    CloGrd.Rows.Add(New Object() {Point})
                End If

            Next

        Else

            ' A blank line separates the list of missing points from the hint to calculate
            ' coordinates first.
            ErrMsg += vbCrLf
            ErrMsg += "Confirm Coordinates are Calculated!"
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, FrmCap)

        End If

    End Sub

    Private Sub ClosureClear()

        'Clear Lables Results Section
        CloNor.Text = ""
        CloEas.Text = ""
        CloElv.Text = ""
        CloAzi.Text = ""
        CloRat.Text = ""
        CloErr.Text = ""
        CloDis.Text = ""
        CloAng.Text = ""

    End Sub

#End Region

#Region " Points "

    ''' <summary>
    ''' Runs as two passes inside one transaction. The first pass merges each row's computed
    ''' coordinates into the survey point set. The second pass draws a two-vertex 3D polyline from
    ''' each row's occupied point to its store point.
    ''' </summary>
    Private Sub PltBeg_Click(sender As System.Object, e As System.EventArgs) Handles PltBeg.Click

        Dim Atr As Boolean
        Dim Blk As BlockTableRecord
        Dim Idx As Integer
        Dim Lay As String
        Dim LinPts As Point3dCollection
        Dim Pnt As String
        Dim PntBeg As Point3d
        Dim PntEnd As Point3d
        Dim PntLst As List(Of SurveyPoint)
        Dim PntNew As List(Of SurveyPoint)
        Dim PntOcc As String
        Dim PntSto As String
        Dim Shot As String
        Dim Sur As SurveyPoint

        ' Nothing reaches the drawing until Commit at the end. If an exception leaves the Using
        ' block early, the transaction is disposed uncommitted.
        Using Trx As Transaction = ActDbs().TransactionManager.StartTransaction()

            'Database
            Blk = ModelSpace(ActDbs, OpenMode.ForWrite)

            'Collection of Points
            PntLst = Points.GetAll
            ' Edits are made on this new list, which is handed to Points.Add only after every row
            ' has been processed.
            PntNew = New List(Of SurveyPoint)(PntLst)

            'Shot Through Points
            For C = 0 To WrkGrd.RowCount - 1 - 1

                Shot = WrkGrd("ShtCod", C).Value.ToString
                Pnt = WrkGrd("StoPnt", C).Value.ToString
                ' The lookup includes points added by earlier rows of this loop, so when a store
                ' point repeats, the later row's values overwrite the earlier ones.
                Idx = PointList.IndexOf(PntNew, Pnt)
                If Idx = -1 Then

                    'New Point
                    Sur = New SurveyPoint
                    Sur.Point = WrkGrd("StoPnt", C).Value.ToString
                    ' Val returns 0 for blank or non-numeric cells, so a row with no computed
                    ' coordinates yields a 0,0 point, which the check below then drops.
                    Sur.Northing = Val(WrkGrd("RawNor", C).Value)
                    Sur.Easting = Val(WrkGrd("RawEas", C).Value)
                    Sur.Elevation = Val(WrkGrd("RawElv", C).Value)
                    Sur.RawDescription = WrkGrd("PntDes", C).FormattedValue
                    Sur.FullDescription = WrkGrd("PntDes", C).FormattedValue
                    ' A new point is skipped when both northing and easting are zero (an empty
                    ' 0,0 point). Existing points are updated regardless.
                    If Math.Abs(Sur.Northing) + Math.Abs(Sur.Easting) <> 0 Then

                        PntNew.Add(Sur)

                    End If

                Else

                    'Update Point
                    Sur = PntNew(Idx)
                    Sur.Northing = Val(WrkGrd("RawNor", C).Value)
                    Sur.Easting = Val(WrkGrd("RawEas", C).Value)
                    Sur.Elevation = Val(WrkGrd("RawElv", C).Value)
                    Sur.RawDescription = WrkGrd("PntDes", C).FormattedValue
                    Sur.FullDescription = WrkGrd("PntDes", C).FormattedValue
                    ' The changed point is written back into the list slot so the list holds the
                    ' new values.
                    PntNew(Idx) = Sur

                End If

                'Increment Point Progress Bar
                PntPro.Value = CInt(C / CDbl(Math.Max(WrkGrd.RowCount - 2, 1)) * 100)

            Next

            'Add Points to Survey
            Points.Add(PntNew, True, "")

            'Collection of Points
            PntLst = Points.GetAll

            'Lines Through Points
            For C = 0 To WrkGrd.RowCount - 1 - 1

                'Flag
                Atr = True

                'Default Layer
                Lay = "0"

                'Read Row Data
                Shot = WrkGrd("ShtCod", C).FormattedValue
                PntOcc = WrkGrd("OccPnt", C).FormattedValue
                PntSto = WrkGrd("StoPnt", C).FormattedValue

                ' A TR row is drawn only when PltTrl is checked, on the layer named in PltTl1, and
                ' an SS row only when PltSsl is checked, on the layer named in PltSl1. Any other
                ' shot code keeps Atr True and is drawn on layer "0" if the row has both point
                ' numbers.
                Select Case Shot

                    Case "TR"
                        If PltTrl.Checked = False Then
                            Atr = False
                        Else
                            Lay = PltTl1.Text
                        End If

                    Case "SS"
                        If PltSsl.Checked = False Then
                            Atr = False
                        Else
                            Lay = PltSl1.Text
                        End If

                End Select

                'Check Data Exists
                If Atr = True AndAlso PntOcc.Length > 0 AndAlso PntSto.Length > 0 Then

                    'Points
                    PntBeg = PointList.LocationOf(PntLst, PntOcc)
                    ' Locations come from the point set read again after Points.Add, so they
                    ' reflect the coordinates merged in the first pass.
                    PntEnd = PointList.LocationOf(PntLst, PntSto)

                    LinPts = New Point3dCollection
                    LinPts.Add(PntBeg)
                    LinPts.Add(PntEnd)

                    ' The polyline is a simple, open polyline with exactly the two vertices
                    ' occupied and store.
                    Using Lin As Polyline3d = New Polyline3d(Poly3dType.SimplePoly, LinPts, False)

                        'Defaults
                        Lin.SetDatabaseDefaults()
                        Lin.LayerId = LayerAdd(ActDbs, Lay, -1)

                        'Add Elements
                        Blk.AppendEntity(Lin)
                        ' The entity must be registered with the transaction after it is appended
                        ' so that it is committed. The Using block disposes only the managed
                        ' wrapper.
                        Trx.AddNewlyCreatedDBObject(Lin, True)

                    End Using

                End If

                'Increment Point Progress Bar
                LinPro.Value = CInt(C / CDbl(Math.Max(WrkGrd.RowCount - 2, 1)) * 100)

            Next

            ' Commits the points and all the lines together.
            Trx.Commit()

        End Using

    End Sub

#End Region

#Region " Record "

    ''' <summary>
    ''' Appends one observation row to WrkGrd with its values in column order. TG "T" ticks the tag
    ''' checkbox, and the three empty strings leave the cells between EL and DE blank.
    ''' </summary>
    Private Sub AddRecord(ByVal TG As String, ByVal OP As String, ByVal PC As String, ByVal AT As String, ByVal BP As String,
                                ByVal HA As String, ByVal VA As String, ByVal SD As String, ByVal HI As String, ByVal HR As String,
                                ByVal PT As String, ByVal NC As String, ByVal EC As String, ByVal EL As String, ByVal DE As String)

        Dim ShotTag As Boolean

        'Shot Tag
        ShotTag = IIf(TG = "T", True, False)

        'Load Data
        WrkGrd.Rows.Add(New Object() {ShotTag, OP, PC, AT, BP, HA, VA, SD, HI, HR, PT, NC, EC, EL, "", "", "", DE})

    End Sub

#End Region

#Region " Point Group Calculations "

    ''' <summary>
    ''' Flag 0 processes every row and shows editor progress. Flag n processes only grid row n - 1
    ''' without progress, so Flag 3 handles row index 2. Rows are processed top to bottom, so a row
    ''' can occupy or backsight only points that are loaded or were set by an earlier row.
    ''' </summary>
    Private Sub CoordCalc(Optional Flag As Integer = 0)

        Dim Ang As Double
        Dim Apx As Point3d
        Dim AngTyp As String
        Dim BakPnt As String
        Dim DsP As Double
        Dim DsZ As Double
        Dim E0 As Double
        Dim E2 As Double
        Dim El0 As Double
        Dim El2 As Double
        Dim HiP As Double
        Dim HrP As Double
        Dim Idx As Integer
        Dim N0 As Double
        Dim N2 As Double
        Dim NAz As Double
        Dim NSd As String
        Dim OccPnt As String
        Dim StoPnt As String
        Dim VrA As Double
        Dim VrP As String
        Dim Z As Integer
        Dim ZS As Integer
        Dim ZE As Integer

        'Fix Scale
        DisScl.Tag = CDbl(DisScl.Text)

        'Check Survey Loaded
        If TrvPts.Count = 0 Then
            ' Points are read from the survey only when TrvPts is empty, so a list that is already
            ' filled is reused as it is.
            Dim NewPts As List(Of SurveyPoint) = Points.GetAll()
            If NewPts.Count > 0 Then
                TrvPts.AddRange(NewPts.ToArray)
            End If
        End If


        'Specific Row
        If Flag > 0 Then
            ZS = Flag - 1
            ZE = Flag - 1
        Else
            ZS = 0
            ' Unlike the loops in CloLup and PltBeg, this range includes the last grid row.
            ZE = WrkGrd.Rows.Count - 1
        End If

        'Progress Bar
        If Flag = 0 Then
            ' The progress total equals the number of rows in the range, and ProgressBump is
            ' called once per row, including hidden rows.
            ProgressInit(ActEdt, "Processing:", ZE - ZS + 1)
        End If

        'SuspendLayout Added because AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells was causing it to run slow
        WrkGrd.SuspendLayout()

        'Need to disable these property because AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells was causing it to run slow
        For C = 0 To WrkGrd.ColumnCount - 1
            WrkGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Next
        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None


        For Z = ZS To ZE

            'Row Visible
            If WrkGrd.Rows(Z).Visible Then

                'Get Data ------------------------------------------------------------
                Select Case Trim(WrkGrd.Item("ShtCod", Z).Value)

                    ' An SP row sets a known point straight from its raw coordinates. An existing
                    ' point is updated through Val, where blanks become 0. A new point uses CDbl,
                    ' which throws on blank northing or easting, and its elevation is set only
                    ' when IsValid accepts the text.
                    Case "SP"
                        StoPnt = Trim(WrkGrd.Item("StoPnt", Z).Value)
                        Idx = PointList.IndexOf(TrvPts, StoPnt)
                        If Idx > -1 Then

                            'Update Point
                            Dim Upd As SurveyPoint = TrvPts(Idx)
                            Upd.Northing = Val(Trim(WrkGrd.Item("RawNor", Z).Value))
                            Upd.Easting = Val(Trim(WrkGrd.Item("RawEas", Z).Value))
                            Upd.Elevation = Val(Trim(WrkGrd.Item("RawElv", Z).Value))
                            ' The changed point is written back into its TrvPts slot.
                            TrvPts(Idx) = Upd

                        Else

                            'New Point
                            Dim Sur As New SurveyPoint
                            Sur.Point = Trim(WrkGrd.Item("StoPnt", Z).Value)
                            Sur.Northing = CDbl(WrkGrd.Item("RawNor", Z).Value)
                            Sur.Easting = CDbl(WrkGrd.Item("RawEas", Z).Value)
                            If GenStrings.IsValid(Trim(WrkGrd.Item("RawElv", Z).Value)) Then
                                Sur.Elevation = CDbl(WrkGrd.Item("RawElv", Z).Value)
                            End If
                            TrvPts.Add(Sur)

                        End If

                    Case "TR", "SS"

                        'Clear ------------------------------------------------------------------
                        WrkGrd.Item("RawNor", Z).Value = ""
                        WrkGrd.Item("RawEas", Z).Value = ""
                        WrkGrd.Item("RawElv", Z).Value = ""

                        'Point Start ------------------------------------------------------------
                        OccPnt = Trim(WrkGrd.Item("OccPnt", Z).Value)
                        Idx = PointList.IndexOf(TrvPts, OccPnt)
                        ' When the occupied point is missing, the rest of the row is skipped and
                        ' its coordinate cells stay blank.
                        If Idx > -1 Then

                            'Flag
                            Dim Flg = True

                            'Coordinaes
                            N0 = TrvPts(Idx).Northing
                            E0 = TrvPts(Idx).Easting
                            El0 = TrvPts(Idx).Elevation

                            'Angle Type ------------------------------------------------------------
                            AngTyp = Trim(WrkGrd.Item("AngTyp", Z).Value)
                            ' Converts the horizontal reading to an azimuth in decimal degrees.
                            Select Case AngTyp

                                Case "AZ"

                                    Ang = Dms2DD(Trim(WrkGrd.Item("HorAng", Z).Value))

                                Case "NE", "SE", "SW", "NW"

                                    ' The quadrant letters are wrapped around the angle, so AngTyp
                                    ' "SW" with HorAng x is passed to Brg2Az as "S" & x & "W".
                                    Ang = Brg2Az(Strings.Left(AngTyp, 1) & Trim(WrkGrd.Item("HorAng", Z).Value) & Strings.Right(AngTyp, 1))

                                Case "AL", "AR", "DL", "DR"

                                    'Get Back Point
                                    BakPnt = Trim(WrkGrd.Item("BakPnt", Z).Value)
                                    Idx = PointList.IndexOf(TrvPts, BakPnt)
                                    ' A missing back point sets Flg False, so no coordinates are
                                    ' computed for this row.
                                    If Idx = -1 Then

                                        Flg = False

                                    Else

                                        'Occupied Point
                                        Apx = New Point3d(E0, N0, 0)

                                        'Base Azimuth From Occupied Point to Back Point
                                        NAz = SupExtMath.Azimuth(Apx, TrvPts(Idx).Location)

                                        'Angle
                                        Ang = Dms2DD(Trim(WrkGrd.Item("HorAng", Z).Value))

                                        'Turned Azimuth
                                        Select Case AngTyp

                                            ' The reading is applied to the azimuth from the
                                            ' occupied point to the back point. With NAz 30 and a
                                            ' reading of 90: AL gives 30 + 270 = 300, AR gives
                                            ' 120, DL gives 30 + 180 - 90 = 120, and DR gives 300.
                                            Case "AL"
                                                Ang = NAz + (360 - Ang)

                                            Case "AR"
                                                Ang = NAz + Ang

                                            Case "DL"
                                                Ang = NAz + 180 - Ang

                                            Case "DR"
                                                Ang = NAz + 180 + Ang

                                        End Select

                                    End If

                            End Select

                            'Adjust Azimuth
                            If Ang > 360 Then
                                ' Only one 360 is subtracted, and only when the value is above
                                ' 360. DR with NAz 300 and a reading of 100 gives 580, which
                                ' becomes 220, while exactly 360 is kept.
                                Ang = Ang - 360
                            End If

                            'If OK Continue ----------------------------------------------------
                            If Flg Then

                                'Vertical Angle ---------------------------------------------
                                VrP = Trim(WrkGrd.Item("VerAng", Z).Value)
                                ' The vertical reading is turned into a zenith angle. Blank means
                                ' level (90). "+5" becomes 90 - 5 = 85, "-5" becomes 95, and a
                                ' value with no sign is taken as the zenith itself.
                                If VrP = "" Then

                                    VrA = 90

                                ElseIf Strings.Left(VrP, 1) = "+" Then

                                    VrA = 90 - Dms2DD((Strings.Right(VrP, Len(VrP) - 1)))

                                ElseIf Strings.Left(VrP, 1) = "-" Then

                                    VrA = 90 + Dms2DD((Strings.Right(VrP, Len(VrP) - 1)))

                                Else

                                    VrA = Dms2DD(VrP)

                                End If

                                'Slope Distance ---------------------------------------------
                                NSd = Trim(WrkGrd.Item("SlpDis", Z).Value)
                                ' Horizontal distance is |sin(zenith)| × slope distance × scale.
                                ' With zenith 85, slope 100 and scale 1, this is 0.9962 × 100 =
                                ' 99.62. NSd is a string that the arithmetic converts to a number.
                                DsP = (Math.Abs(Math.Sin(VrA * (Math.PI / 180)) * NSd)) * DisScl.Tag

                                'Calculate Rise If + Slope (Add To Occupied Point Elevation) -----
                                If VrA = 90 Then

                                    DsZ = 0

                                Else

                                    ' The rise is cos(zenith) × slope distance, with no scale
                                    ' applied. With zenith 85 and slope 100 this is about 8.72,
                                    ' and it is negative for readings below level.
                                    DsZ = Math.Cos(VrA * (Math.PI / 180)) * NSd

                                End If

                                'Instrument Hieght -------------------------------------------
                                HiP = Val(WrkGrd.Item("InsHgt", Z).Value)

                                'Rod Height ---------------------------------------------------
                                HrP = Val(WrkGrd.Item("RodHgt", Z).Value)

                                'Store Point --------------------------------------------------
                                N2 = N0 + (DsP * Math.Cos(Ang * (Math.PI / 180)))
                                ' Azimuth is measured clockwise from north, so northing uses cos
                                ' and easting uses sin. An azimuth of 90 with a distance of 99.62
                                ' moves the point 99.62 east.
                                E2 = E0 + (DsP * Math.Sin(Ang * (Math.PI / 180)))
                                ' Instrument height is added and rod height subtracted by absolute
                                ' value, so their signs are ignored. With El0 100, rise 8.72, HI
                                ' 1.5 and HR 2.0, the result is 108.22.
                                El2 = El0 + DsZ + (1 * Math.Abs(HiP)) - (1 * Math.Abs(HrP))

                                'Save Coordinates To List --------------------------------------
                                WrkGrd.Item("RawNor", Z).Value = N2
                                ' The results are stored as Doubles in the grid, which is where
                                ' PltBeg later reads them.
                                WrkGrd.Item("RawEas", Z).Value = E2
                                WrkGrd.Item("RawElv", Z).Value = El2

                                'Add To List ----------------------------------------------
                                StoPnt = Trim(WrkGrd.Item("StoPnt", Z).Value)
                                ' An existing store point is overwritten, so recalculating a row
                                ' replaces its earlier result and later rows occupy the new
                                ' position.
                                Idx = PointList.IndexOf(TrvPts, StoPnt)
                                If Idx > -1 Then

                                    'Existing Polyath Sourced Point
                                    Dim Upd As SurveyPoint = TrvPts(Idx)
                                    Upd.Northing = N2
                                    Upd.Easting = E2
                                    Upd.Elevation = El2
                                    TrvPts(Idx) = Upd

                                Else

                                    'New Point To List
                                    Dim Pnt As New SurveyPoint
                                    Pnt.Point = StoPnt
                                    Pnt.Northing = N2
                                    Pnt.Easting = E2
                                    Pnt.Elevation = El2
                                    TrvPts.Add(Pnt)

                                End If

                            End If

                        End If

                End Select

            End If

            'Increment Progress Bar
            If Flag = 0 Then
                ' The bump is called once per row in the range, visible or not, so the count
                ' matches the total set in ProgressInit.
                ProgressBump(ActEdt)
            End If

        Next

        'Restore AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' Each column, and the grid above, is set to Fill mode once all rows are done.
        For C = 0 To WrkGrd.ColumnCount - 1
            WrkGrd.Columns(C).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next
        WrkGrd.ResumeLayout()

        If Flag = 0 Then
            ' The progress display is closed only when it was opened, which happens for Flag 0.
            ProgressStop(ActEdt)
        End If

    End Sub

#End Region

End Class
