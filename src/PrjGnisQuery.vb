Imports System.IO
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' This dialog queries a GNIS (Geographic Names Information System) names file, the pipe
''' delimited text the USGS publishes (FEATURE_ID|FEATURE_NAME|FEATURE_CLASS|STATE_ALPHA|...|
''' PRIM_LAT_DEC|PRIM_LONG_DEC|...), by name, feature class, state and drawing area, and places
''' geographic markers at the features found.
''' </summary>
Public Class PrjGnisQuery

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "PrjGnsQue"
    Private Const AllStr As String = "<All>"

    ''' <summary>
    ''' One named feature of the file.
    ''' </summary>
    Private Structure GnsRec
        Public FeaIdn As String
        Public FeaNam As String
        Public FeaCls As String
        Public FeaSta As String
        Public FeaCou As String
        Public LatVal As Double
        Public LonVal As Double
        Public ElvMet As String
        Public ElvFot As String
    End Structure

    Private GnsLst As New List(Of GnsRec)

    ''' <summary>
    ''' The index of the first header column with one of the names (ignoring case), or -1.
    ''' </summary>
    Private Function ColumnIndex(ByVal HdrLst As List(Of String), ParamArray ColNam() As String) As Integer

        For Each NamStr As String In ColNam
            Dim ColIdx As Integer = HdrLst.FindIndex(Function(HdrStr) HdrStr.Trim.Equals(NamStr, StringComparison.OrdinalIgnoreCase))
            If ColIdx > -1 Then Return ColIdx
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Reads the names file into GnsLst and offers its feature classes and states. Features
    ''' without a primary position (0, 0 in the file) are left out. False when the header lacks
    ''' the name or the decimal latitude and longitude.
    ''' </summary>
    Private Function FileLoad(ByVal GnsFil As String) As Boolean

        FileLoad = False
        GnsLst.Clear()
        FeaCls.Items.Clear()
        FeaSta.Items.Clear()

        Dim LinLst() As String = File.ReadAllLines(GnsFil)
        If LinLst.Length = 0 Then Exit Function

        Dim HdrLst As New List(Of String)(LinLst(0).Split("|"c))
        Dim IdnIdx As Integer = ColumnIndex(HdrLst, "FEATURE_ID")
        Dim NamIdx As Integer = ColumnIndex(HdrLst, "FEATURE_NAME")
        Dim ClsIdx As Integer = ColumnIndex(HdrLst, "FEATURE_CLASS")
        Dim StaIdx As Integer = ColumnIndex(HdrLst, "STATE_ALPHA", "STATE_NAME")
        Dim CouIdx As Integer = ColumnIndex(HdrLst, "COUNTY_NAME")
        Dim LatIdx As Integer = ColumnIndex(HdrLst, "PRIM_LAT_DEC", "PRIMARY_LAT_DEC")
        Dim LonIdx As Integer = ColumnIndex(HdrLst, "PRIM_LONG_DEC", "PRIMARY_LONG_DEC")
        Dim ElmIdx As Integer = ColumnIndex(HdrLst, "ELEV_IN_M")
        Dim EftIdx As Integer = ColumnIndex(HdrLst, "ELEV_IN_FT")

        If NamIdx < 0 OrElse LatIdx < 0 OrElse LonIdx < 0 Then
            MsgBox("Not a GNIS Names File (FEATURE_NAME, PRIM_LAT_DEC and PRIM_LONG_DEC Columns Needed)", MsgBoxStyle.Exclamation, Me.Text)
            Exit Function
        End If

        Dim ClsLst As New SortedSet(Of String)
        Dim StaLst As New SortedSet(Of String)

        For LinIdx As Integer = 1 To LinLst.Length - 1
            If LinLst(LinIdx).Trim.Length = 0 Then Continue For
            Dim FldLst() As String = LinLst(LinIdx).Split("|"c)
            Dim FldVal = Function(ColIdx As Integer) As String
                             Return If(ColIdx > -1 AndAlso ColIdx < FldLst.Length, FldLst(ColIdx).Trim, "")
                         End Function
            Dim NewRec As New GnsRec With {.FeaIdn = FldVal(IdnIdx), .FeaNam = FldVal(NamIdx), .FeaCls = FldVal(ClsIdx),
                                           .FeaSta = FldVal(StaIdx), .FeaCou = FldVal(CouIdx),
                                           .ElvMet = FldVal(ElmIdx), .ElvFot = FldVal(EftIdx)}
            ' Positions are read in the invariant culture, as the file writes them ("38.8977").
            If Not Double.TryParse(FldVal(LatIdx), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, NewRec.LatVal) Then Continue For
            If Not Double.TryParse(FldVal(LonIdx), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, NewRec.LonVal) Then Continue For
            If NewRec.LatVal = 0 AndAlso NewRec.LonVal = 0 Then Continue For
            GnsLst.Add(NewRec)
            If NewRec.FeaCls.Length > 0 Then ClsLst.Add(NewRec.FeaCls)
            If NewRec.FeaSta.Length > 0 Then StaLst.Add(NewRec.FeaSta)
        Next

        FeaCls.Items.Add(AllStr)
        FeaCls.Items.AddRange(ClsLst.ToArray)
        FeaCls.SelectedIndex = 0
        FeaSta.Items.Add(AllStr)
        FeaSta.Items.AddRange(StaLst.ToArray)
        FeaSta.SelectedIndex = 0

        EchoString(ActEdt, "DS> GNIS File Loaded ... (" & GnsLst.Count.ToString & ") Features", True)
        FileLoad = True

    End Function

    ''' <summary>
    ''' The features of the selected rows, or of every row when none is selected.
    ''' </summary>
    Private Function RowRecords() As List(Of GnsRec)

        RowRecords = New List(Of GnsRec)
        For Each ResRow As DataGridViewRow In ResGrd.Rows
            If ResRow.Selected OrElse ResGrd.SelectedRows.Count = 0 Then RowRecords.Add(GnsLst(CInt(ResRow.Tag)))
        Next

    End Function

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub FilSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilSel.Click

        Using OpnDia As New OpenFileDialog
            OpnDia.Filter = "GNIS Names Files (*.txt)|*.txt|All Files (*.*)|*.*"
            OpnDia.Title = "Select GNIS Names File"
            If OpnDia.ShowDialog() = DialogResult.OK Then
                FilNam.Text = OpnDia.FileName
                ResGrd.Rows.Clear()
                QryRun.Enabled = FileLoad(FilNam.Text)
            End If
        End Using

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "FilNam", FilNam.Text)
        RegPutValue("MapWorks", ObjKey, "FeaNam", FeaNam.Text)
        RegPutValue("MapWorks", ObjKey, "DwgChk", DwgChk.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        FilNam.Text = RegGetValue("MapWorks", ObjKey, "FilNam", "")
        FeaNam.Text = RegGetValue("MapWorks", ObjKey, "FeaNam", "")
        DwgChk.Checked = RegGetValue("MapWorks", ObjKey, "DwgChk", False)

        ' The last file is read again when it is still there.
        If FilNam.Text.Length > 0 AndAlso File.Exists(FilNam.Text) Then QryRun.Enabled = FileLoad(FilNam.Text)

    End Sub

    Private Sub QryRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QryRun.Click

        ' The drawing's extents, taken to longitude and latitude, bound the features when asked
        ' and when the drawing has any.
        Dim UseExt As Boolean = False
        Dim GeoExt As New Extents3d
        If DwgChk.Checked AndAlso ActDbs.Extmin.X <= ActDbs.Extmax.X AndAlso ActDbs.Extmin.Y <= ActDbs.Extmax.Y Then
            GeoExt = Project.TransformExtents(Project.DwgCodeGet, "LL84", New Extents3d(ActDbs.Extmin, ActDbs.Extmax))
            UseExt = True
        End If

        Dim NamTxt As String = FeaNam.Text.Trim

        ResGrd.SuspendLayout()
        ResGrd.Rows.Clear()

        For RecIdx As Integer = 0 To GnsLst.Count - 1
            Dim GnsDat As GnsRec = GnsLst(RecIdx)
            ' The name matches when it holds the text typed, ignoring case.
            If NamTxt.Length > 0 AndAlso GnsDat.FeaNam.IndexOf(NamTxt, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
            If FeaCls.Text <> AllStr AndAlso GnsDat.FeaCls <> FeaCls.Text Then Continue For
            If FeaSta.Text <> AllStr AndAlso GnsDat.FeaSta <> FeaSta.Text Then Continue For
            If UseExt AndAlso Not SupExtExtents3d.Encloses(GeoExt, New Point3d(GnsDat.LonVal, GnsDat.LatVal, 0), True) Then Continue For
            Dim RowIdx As Integer = ResGrd.Rows.Add(New Object() {GnsDat.FeaIdn, GnsDat.FeaNam, GnsDat.FeaCls, GnsDat.FeaSta, GnsDat.FeaCou,
                                                                  GnsDat.LatVal.ToString("0.0000000"), GnsDat.LonVal.ToString("0.0000000"), GnsDat.ElvMet, GnsDat.ElvFot})
            ResGrd.Rows(RowIdx).Tag = RecIdx
        Next

        ResGrd.ResumeLayout()
        ResGrd.ClearSelection()
        ResCnt.Text = "(" & ResGrd.RowCount.ToString & ") Features"

    End Sub

    Private Sub ResDrw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResDrw.Click

        Dim MrkCnt As Integer = 0

        ' Each feature gets a marker at its place in the drawing system, named after it, with its
        ' class, county and state as the note.
        Using MrkTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            For Each GnsDat As GnsRec In RowRecords()
                Dim GeoPnt As New Point3d(GnsDat.LonVal, GnsDat.LatVal, 0)
                Dim MrkDat As New GeoMarker.MarkerData With
                    {.InsPnt = Project.FromLatLon(GeoPnt, -1), .TxtStr = GnsDat.FeaNam,
                     .NotStr = GnsDat.FeaCls & ", " & GnsDat.FeaCou & ", " & GnsDat.FeaSta}
                If GeoMarker.Add(MrkDat).IsValid Then MrkCnt += 1
            Next
            MrkTrn.Commit()
        End Using

        EchoString(ActEdt, "DS> GNIS Markers Placed ... (" & MrkCnt.ToString & ")", True)

    End Sub

    Private Sub ResExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResExl.Click

        GenDataGrid.SendToExcel(ResGrd, False)

    End Sub

    Private Sub ResZom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResZom.Click

        If ResGrd.CurrentRow IsNot Nothing Then
            Dim GnsDat As GnsRec = GnsLst(CInt(ResGrd.CurrentRow.Tag))
            ZoomCenter(ActEdt, Project.FromLatLon(New Point3d(GnsDat.LonVal, GnsDat.LatVal, 0), -1))
        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
