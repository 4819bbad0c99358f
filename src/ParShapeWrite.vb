Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>
''' Writes the checked parcels to a polygon shapefile: one record per parcel with its boundary as a
''' clockwise ring and the fields NAME, DESC, AREA and PERIMETER, plus, when asked, one text field
''' per key of the parcels' extended data.
''' </summary>
Public Class ParShapeWrite

    ''' <summary>
    ''' Registry key for this dialog's settings, also passed to ShowHelp as the help topic.
    ''' </summary>
    Private ObjKey As String = "ParShpWrt"

    ''' <summary>
    ''' All parcels are gathered and every field name is settled before the shapefile is created.
    ''' Each valid parcel is then written as one record holding a single ring.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If ParLst.CheckedItems.Count = 0 Then
            MsgBox("No Parcels Selected", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim ParCnt As Integer = 0
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim ParDat As New List(Of Parcels.ParcelInfo)
            ' Extended keys map to dBASE field names: upper case, letters and digits only, at most
            ' 10 characters, and unique, e.g. "Owner Name" becomes OWNERNAME.
            Dim FldDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            ' The fixed names are seeded here so that an extended key such as "Area" cannot take
            ' the AREA field.
            Dim FldUse As New List(Of String)({"NAME", "DESC", "AREA", "PERIMETER"})
            For Each ParNam As String In ParLst.CheckedItems
                ' Extended data is requested only when the toggle is on.
                Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParNam, ExtTog.Checked)
                ' Parcels without a boundary are left out of the file.
                If ParInf.ValPar Then
                    ParDat.Add(ParInf)
                    If ExtTog.Checked AndAlso ParInf.ExtDat IsNot Nothing Then
                        For Each ExtKey As String In ParInf.ExtDat.Keys
                            ' FldDic ignores case, so the keys "owner" and "Owner" share one
                            ' field.
                            If Not FldDic.ContainsKey(ExtKey) Then
                                Dim FldNam As String = GenStrings.StripSpecial(ExtKey.ToUpper, "_")
                                ' Names are cut to the 10-character dBASE limit, e.g.
                                ' "PARCELNUMBER" becomes "PARCELNUMB".
                                If FldNam.Length > 10 Then FldNam = FldNam.Substring(0, 10)
                                Dim FldIdx As Integer = 1
                                Dim BasNam As String = FldNam
                                ' An empty or already used name gets a number after its first
                                ' eight characters, e.g. a second "PARCELNUMB" becomes "PARCELNU1"
                                ' and a third "PARCELNU2". An empty base gives "1".
                                While FldNam.Length = 0 OrElse FldUse.Contains(FldNam)
                                    FldNam = BasNam.Substring(0, Math.Min(8, BasNam.Length)) & FldIdx.ToString
                                    FldIdx += 1
                                End While
                                FldUse.Add(FldNam)
                                FldDic.Add(ExtKey, FldNam)
                            End If
                        Next
                    End If
                End If
            Next
            Using Shp As New ShapeFile
                ' Every field must be added before Create, since the table header is written with
                ' the first record.
                Shp.AddField("NAME", "C", 32)
                Shp.AddField("DESC", "C", 64)
                ' AREA and PERIMETER are numeric fields, 18 wide with 4 decimals.
                Shp.AddField("AREA", "F", 18, 4)
                Shp.AddField("PERIMETER", "F", 18, 4)
                For Each FldNam As String In FldDic.Values
                    ' Each mapped extended key becomes a text field 64 wide.
                    Shp.AddField(FldNam, "C", 64)
                Next
                Shp.Create(OutFil.Text, ShapeSupport.ShapeType.Polygon)
                For Each ParInf As Parcels.ParcelInfo In ParDat
                    Dim PntLst As List(Of Point3d) = SupExtEntity.Points(ParInf.PlnObj, -1.0)
                    ' The ring is closed by repeating the first point when the last one differs,
                    ' so a four-vertex square is written with 5 points.
                    If Not SupExtPoint3d.FuzzEquals(PntLst(0), PntLst(PntLst.Count - 1), False) Then PntLst.Add(PntLst(0))
                    ' Outer rings of shapefile polygons run clockwise.
                    If Not SupExtPoint3d.Clockwise(PntLst) Then PntLst.Reverse()
                    ' The outer list holds one part, so each parcel is a single-ring record.
                    Shp.WritePoints(New List(Of List(Of Point3d))({PntLst}))
                    ' Every field gets a value, empty when a parcel lacks that key, so each record
                    ' keeps the field layout.
                    Dim DatDic As New Dictionary(Of String, String)
                    DatDic.Add("NAME", ParInf.ParNam)
                    ' A description of Nothing is written as an empty string.
                    DatDic.Add("DESC", If(ParInf.DesVal, ""))
                    ' Invariant culture keeps a period as the decimal separator whatever the
                    ' locale, so 1234.5 is never written as "1234,5".
                    DatDic.Add("AREA", ParInf.AreVal.ToString(Globalization.CultureInfo.InvariantCulture))
                    DatDic.Add("PERIMETER", ParInf.PerVal.ToString(Globalization.CultureInfo.InvariantCulture))
                    For Each FldPar As KeyValuePair(Of String, String) In FldDic
                        Dim FldVal As String = ""
                        If ParInf.ExtDat IsNot Nothing AndAlso ParInf.ExtDat.ContainsKey(FldPar.Key) Then FldVal = ParInf.ExtDat(FldPar.Key)
                        DatDic.Add(FldPar.Value, FldVal)
                    Next
                    ' The keys of DatDic are the names given to AddField above.
                    Shp.WriteData(DatDic)
                    ParCnt += 1
                Next
            End Using
            ' Parcels and polylines are only read here; the commit just ends the transaction.
            Trans.Commit()
        End Using
        ' Parcels left out for lacking a boundary are not counted.
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Parcels Written: " & ParCnt.ToString, True)
        Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only the toggle is saved; the output file is chosen again each time.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExtTog", ExtTog.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ExtTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExtTog", True))
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ParLst.Items.AddRange(Parcels.List.ToArray)
        End Using
        ' Every parcel starts checked.
        SelAll_Click(Nothing, Nothing)
    End Sub

    Private Sub OutFil_TextChanged(sender As Object, e As EventArgs) Handles OutFil.TextChanged
        ' Any valid text enables Accept. The file is created at that path by Create.
        Accept.Enabled = GenStrings.IsValid(OutFil.Text)
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For ParIdx As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetItemChecked(ParIdx, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For ParIdx As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetItemChecked(ParIdx, False)
        Next
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
        Using ShpDlg As New SaveFileDialog
            ShpDlg.Filter = "ESRI Files (*.shp)|*.shp"
            ShpDlg.Title = "Designate Shape File"
            If ShpDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                OutFil.Text = ShpDlg.FileName
            End If
        End Using
    End Sub

End Class
