Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>
''' Reads the polygons of a shapefile as parcels: each part becomes a closed polyline grouped as a
''' parcel named from the chosen field (the record number when none), with the chosen description
''' and, when asked, the record's fields stored as the parcel's extended data.
''' </summary>
Public Class ParShapeRead

    ''' <summary>
    ''' Registry key under which this dialog's settings are stored; it is also the help topic passed
    ''' to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ParShpRed"

    ''' <summary>
    ''' Only polygon, polygon Z and polygon M files are read. Any other type sets ErrMsg, so the
    ''' dialog stays open and shows the message. Every parcel is drawn inside one transaction, which
    ''' is committed after the last record. A count of parts read and skipped is then echoed, and
    ''' the dialog closes.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim ErrMsg As String = ""
        Dim ParCnt As Integer = 0
        Dim SkpCnt As Integer = 0
        Using Shp As New ShapeFile
            Shp.Open(ShpFil.Text)
            Select Case Shp.FileType
                Case ShapeSupport.ShapeType.Polygon, ShapeSupport.ShapeType.PolygonZ, ShapeSupport.ShapeType.PolygonM
                    Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        ' Model space is opened for write because each new polyline is appended to
                        ' it.
                        Dim BlkRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Dim LayOid As ObjectId = ObjectId.Null
                        ' An empty layer box leaves LayOid null, so each polyline keeps the layer
                        ' it was created on.
                        If GenStrings.IsValid(LayLst.Text) Then LayOid = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayLst.Text, -1)
                        ' Names are compared ignoring case, as the group dictionary does.
                        Dim ParLex As New List(Of String)(Parcels.List)
                        ' Upper-casing the known names lets the Contains check below match "lot 1"
                        ' against "LOT 1".
                        ParLex = ParLex.ConvertAll(Function(ParNam) ParNam.ToUpper)
                        ' Progress counts records rather than parts, and is bumped once for each
                        ' record after all its parts are done.
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", Shp.Count)
                        For Pos As Integer = 0 To CInt(Shp.Count) - 1
                            Dim DatDic As Dictionary(Of String, String) = Shp.ReadData(Pos)
                            ' Records without a usable name take their record number, e.g. the
                            ' third record becomes parcel "3".
                            Dim BasNam As String = (Pos + 1).ToString
                            ' A record keeps its number when the name field is missing or its
                            ' value is not valid. The empty NamLst entry matches no field, so
                            ' choosing it numbers every record.
                            If DatDic.ContainsKey(NamLst.Text) AndAlso GenStrings.IsValid(DatDic(NamLst.Text)) Then BasNam = DatDic(NamLst.Text).Trim
                            Dim ParDes As String = ""
                            ' A missing description field leaves the description empty.
                            If DatDic.ContainsKey(DesLst.Text) Then ParDes = DatDic(DesLst.Text).Trim
                            ' Each inner list holds the vertices of one part of the record.
                            Dim VerLst As List(Of List(Of Point3d)) = Shp.ReadPoints(Pos)
                            For PrtIdx As Integer = 0 To VerLst.Count - 1
                                ' Parts of a multi-part record are numbered, e.g. "12-1" and "12-2".
                                Dim ParNam As String = BasNam
                                ' A single-part record keeps the plain name, so "12" stays "12".
                                If VerLst.Count > 1 Then ParNam = BasNam & "-" & (PrtIdx + 1).ToString
                                If ParLex.Contains(ParNam.ToUpper) Then
                                    ' An existing parcel is never replaced, so the part is not drawn.
                                    SkpCnt += 1
                                Else
                                    ' When no polyline is returned, the part is counted neither as
                                    ' read nor as skipped.
                                    Dim PlnObj As Polyline = SupExtBlockRec.AddLwPolyline(BlkRec, VerLst(PrtIdx))
                                    If PlnObj IsNot Nothing Then
                                        ' Closing joins the last vertex back to the first, which
                                        ' makes the boundary a ring.
                                        PlnObj.Closed = True
                                        If LayOid.IsValid Then PlnObj.LayerId = LayOid
                                        Parcels.AddPolyline(ParNam, PlnObj.ObjectId, ParDes)
                                        ' The whole record is stored as extended data, including
                                        ' the name and description fields.
                                        If ExtTog.Checked AndAlso DatDic.Count > 0 Then Parcels.SetExtended(ParNam, DatDic)
                                        ' Recording the new name means a later record or part with
                                        ' the same name is skipped.
                                        ParLex.Add(ParNam.ToUpper)
                                        ParCnt += 1
                                    End If
                                End If
                            Next
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        ' The commit keeps the polylines and parcels; without it they are
                        ' discarded when the transaction is disposed.
                        Trans.Commit()
                    End Using
                    ' SkpCnt counts parts, so one skipped three-part record adds 3.
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Parcels Read: " & ParCnt.ToString & ", Existing Names Skipped: " & SkpCnt.ToString, True)
                Case Else
                    ErrMsg = "Shape File Does Not Contain Polygons !!!"
            End Select
        End Using
        ' An empty ErrMsg means the file was read, so the dialog closes; otherwise it stays open
        ' for another choice.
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
        ' Only the extended toggle and the layer are saved, because the file and field lists are
        ' rebuilt from the chosen file each time.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExtTog", ExtTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LayLst", LayLst.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' On first use, extended data defaults to on and the layer defaults to "Parcels".
        ExtTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExtTog", True))
        LayLst.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LayLst", "Parcels"))
        ' Layer names are read inside a transaction that is disposed without a commit, since
        ' nothing is changed.
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            LayLst.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Lists the data fields of the file beside the shapefile. An empty entry leads each list, so
    ''' no field need be used; fields called NAME and DESC are chosen when present.
    ''' </summary>
    Private Sub ShpFil_TextChanged(sender As Object, e As EventArgs) Handles ShpFil.TextChanged
        NamLst.Items.Clear() : NamLst.Items.Add("")
        DesLst.Items.Clear() : DesLst.Items.Add("")
        ' The attribute table is looked for beside the .shp, with the same name and a .dbf
        ' extension.
        Dim DbfFil As String = IO.Path.ChangeExtension(ShpFil.Text, ".dbf")
        If IO.File.Exists(DbfFil) Then
            For Each DbfFld As GenDataTable.DataField In GenDataTable.DbfFields(DbfFil)
                NamLst.Items.Add(DbfFld.FldNam)
                DesLst.Items.Add(DbfFld.FldNam)
            Next
        End If
        ' FindStringExact returns -1 when the field is absent, and Math.Max turns that into the
        ' leading empty entry.
        NamLst.SelectedIndex = Math.Max(0, NamLst.FindStringExact("NAME"))
        DesLst.SelectedIndex = Math.Max(0, DesLst.FindStringExact("DESC"))
        ' Accept needs only the .shp to exist. A missing .dbf leaves just the empty entries, so
        ' every record is numbered.
        Accept.Enabled = IO.File.Exists(ShpFil.Text)
    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using ShpDlg As New OpenFileDialog
            ShpDlg.Filter = "ESRI Files (*.shp)|*.shp"
            ShpDlg.Title = "Select Shape File"
            If ShpDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ShpFil.Text = ShpDlg.FileName
            End If
        End Using
    End Sub

End Class
