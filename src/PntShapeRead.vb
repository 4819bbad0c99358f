' Imports point features from an ESRI shapefile and its companion DBF into the drawing as survey
' points. ShpSel_Click takes the chosen .shp and calls FieldReset to restore the placeholder
' choices. It then fills the field combo boxes and the extended-data grid from the DBF columns.
' Accept_Click reads every record, overrides the point number, coordinates, description and
' extended data from the chosen columns, and posts the whole list in one transaction.
' AppSupport.AppUdpCls is shared state: it is set from the class name on accept and reset to
' "Unclassified" whenever the form closes.
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenClass
Imports DotNetSupp.GenStrings

Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors

Imports Teigha.Windows

Imports TorneTix.Extensions

Public Class PntShapeRead

    ''' <summary>
    ''' Path of the .dbf beside the chosen .shp with the same base name, set in ShpSel_Click.
    ''' </summary>
    Private DbfFil As String = ""
    Private ObjKey As String = "PntShpRed"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Dim SrvPnt As SurveyPoint

        Dim DatRow As Dictionary(Of String, String)
        Dim ExtRow As Dictionary(Of String, String)

        Dim ErrMsg As String = ""
        Dim CrdVal As Double

        ' The class name is copied only when valid; otherwise AppUdpCls keeps its previous value.
        If GenStrings.IsValid(ClsNam.Text) Then AppSupport.AppUdpCls = ClsNam.Text

        Dim PntLst As New List(Of SurveyPoint)

        Using ShpDta As New ShapeFile

            ShpDta.Open(ShpFil.Text)

            ' Only Point and PointZ files are read; any other type leaves PntLst empty and sets
            ' the error message.
            If ShpDta.FileType = ShapeSupport.ShapeType.Point Or ShpDta.FileType = ShapeSupport.ShapeType.PointZ Then

                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Shape Points ... ", False)

                For ShpNdx As Integer = 0 To ShpDta.Count - 1

                    SrvPnt = New SurveyPoint

                    ' The shape geometry gives the starting location; the DBF columns chosen below
                    ' may override parts of it.
                    SrvPnt.Location = ShpDta.ReadPoint(ShpNdx)

                    DatRow = ShpDta.ReadData(ShpNdx)

                    ' These placeholders must match the ones added in FieldReset. Any other choice
                    ' names a DBF column: a missing key throws, and blank or non-numeric values
                    ' keep the shape coordinate.
                    If PntFld.Text <> "<Auto>" Then SrvPnt.Point = DatRow.Item(PntFld.Text)

                    ' NumberStyles.Float with the invariant culture accepts "1.5E3" as 1500, but
                    ' "12,5" fails because thousands separators are not allowed.
                    If NorFld.Text <> "<ShapeNorth>" AndAlso Double.TryParse(DatRow.Item(NorFld.Text), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, CrdVal) Then SrvPnt.Northing = CrdVal
                    If EasFld.Text <> "<ShapeEast>" AndAlso Double.TryParse(DatRow.Item(EasFld.Text), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, CrdVal) Then SrvPnt.Easting = CrdVal
                    If ElvFld.Text <> "<ShapeElev>" AndAlso Double.TryParse(DatRow.Item(ElvFld.Text), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, CrdVal) Then SrvPnt.Elevation = CrdVal

                    ' DesFld has no placeholder, so empty text skips the description; any other
                    ' text must be a DBF column name.
                    If GenStrings.IsValid(DesFld.Text) Then SrvPnt.RawDescription = DatRow.Item(DesFld.Text)

                    ' A new dictionary per record keeps points from sharing one instance.
                    ExtRow = New Dictionary(Of String, String)

                    For RowNdx As Integer = 0 To ExtGrd.RowCount - 1 Step 1
                        ' Column 0 is the checkbox and column 1 the field name, as added in
                        ' ShpSel_Click; each checked row copies that column's value under its own
                        ' name.
                        If ExtGrd.Item(0, RowNdx).Value = True Then
                            ExtRow.Add(CStr(ExtGrd.Item(1, RowNdx).Value),
                                        DatRow.Item(CStr(ExtGrd.Item(1, RowNdx).Value)))
                        End If
                    Next

                    ' Points with no checked fields leave Extended unset rather than holding an
                    ' empty dictionary.
                    If ExtRow.Count > 0 Then SrvPnt.Extended = ExtRow

                    PntLst.Add(SrvPnt)

                Next ShpNdx

                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Shape Points ... Done.", True)

            Else

                ErrMsg = "Shape File Does Not Contain Points !!!"

            End If

        End Using

        ' An empty list, whether from a non-point file or a point file with zero records, reports
        ' the same message.
        If PntLst.Count > 0 Then

            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Posting Collected Points ... ", False)

            ' The transaction is committed only after every point is added; an exception before
            ' Commit disposes it uncommitted.
            Using AppTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

                ' GrpLst.Text names the target group, defaulted to the upper-cased shape file name
                ' in ShpSel_Click.
                Points.Add(PntLst, False, GrpLst.Text)

                AppTrn.Commit()

            End Using

            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Posting Collected Points ... Done.", True)

        Else

            ErrMsg = "Shape File Does Not Contain Points !!!"

        End If

        ' On error the form stays open so another file can be chosen; otherwise it closes.
        If GenStrings.IsValid(ErrMsg) Then

            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text)

        Else
            Close()
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The shared class is reset on every close, including after Accept, so later commands do
        ' not inherit it.
        AppSupport.AppUdpCls = "Unclassified"

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set the Dark Theme to the Application
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)

        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' This transaction only reads group names and is disposed without Commit.
        Using AppTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            Dim GrpNams As List(Of String) = Points.GroupNames()

            If GrpNams.Count > 0 Then GrpLst.Items.AddRange(GrpNams.ToArray)

        End Using

        ClsNam.Text = AppSupport.AppUdpCls

        ClsLab.Enabled = False
        ClsNam.Enabled = False

        FieldReset()

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click

        Dim ShpNam As String

        Using ShpDlg As New OpenFileDialog

            ShpDlg.Filter = "ESRI Files (*.shp)|*.shp"
            ShpDlg.Title = "Select Shape File"

            If ShpDlg.ShowDialog = DialogResult.OK Then

                ShpNam = IO.Path.GetFileNameWithoutExtension(ShpDlg.FileName)

                ClsNam.Text = ShpNam
                ShpFil.Text = ShpDlg.FileName
                ' For example, roads.shp becomes roads.dbf in the same folder.
                DbfFil = IO.Path.ChangeExtension(ShpFil.Text, ".dbf")

                If IO.File.Exists(DbfFil) Then

                    ' Previous columns are cleared first so each placeholder stays the first item.
                    FieldReset()

                    Dim FldLst As List(Of DotNetSupp.GenDataTable.DataField) = DotNetSupp.GenDataTable.DbfFields(DbfFil)

                    For Each FldDef As DotNetSupp.GenDataTable.DataField In FldLst
                        PntFld.Items.Add(FldDef.FldNam)
                        NorFld.Items.Add(FldDef.FldNam)
                        EasFld.Items.Add(FldDef.FldNam)
                        ElvFld.Items.Add(FldDef.FldNam)
                        DesFld.Items.Add(FldDef.FldNam)
                        ' Every field starts checked, so by default all columns are copied into
                        ' extended data.
                        ExtGrd.Rows.Add(True, FldDef.FldNam, FldDef.FldTyp, FldDef.FldLen, FldDef.FldDec)
                    Next FldDef

                    ExtGrd.CurrentCell = Nothing

                    GrpLst.Text = ShpNam.ToUpper()

                    Accept.Enabled = True

                Else

                    MsgBox("Corresponding Data File Missing !!!", MsgBoxStyle.Exclamation, Text)

                    ' Accept is disabled because Accept_Click reads a DBF row for every point.
                    Accept.Enabled = False

                    Exit Sub

                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Restores the placeholder entries that Accept_Click compares against and empties the
    ''' extended-data grid; DesFld gets no placeholder.
    ''' </summary>
    Private Sub FieldReset()

        PntFld.Items.Clear()
        NorFld.Items.Clear()
        EasFld.Items.Clear()
        ElvFld.Items.Clear()
        DesFld.Items.Clear()

        PntFld.Items.Add("<Auto>")
        NorFld.Items.Add("<ShapeNorth>")
        EasFld.Items.Add("<ShapeEast>")
        ElvFld.Items.Add("<ShapeElev>")

        PntFld.Text = "<Auto>"
        NorFld.Text = "<ShapeNorth>"
        EasFld.Text = "<ShapeEast>"
        ElvFld.Text = "<ShapeElev>"

        ExtGrd.Rows.Clear()

    End Sub

End Class
