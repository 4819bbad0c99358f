''' <summary>
''' Imports polylines from an ESRI shapefile into model space as lightweight polylines, optionally
''' reprojecting them, taking elevation from a DBF attribute and assigning layers by contour
''' interval. Load restores saved settings, fills the layer lists and reads the drawing's coordinate
''' code. ShpSel_Click picks the file, requires the companion .dbf and adds its field names in angle
''' brackets to the elevation and layer lists. Accept_Click then draws every record in one
''' transaction. A bracketed entry such as "&lt;ELEV&gt;" is the shared rule that marks an attribute
''' field instead of a literal layer name.
''' </summary>
Public Class PlcShapeRead

#Region "Query Command"
  Private DbfFil As String = ""
  ''' <summary>
  ''' Drawing coordinate system code, read on load; when it is empty, CrdSel stays disabled and no
  ''' reprojection happens.
  ''' </summary>
  Private DwgCod As String = ""
  ''' <summary>
  ''' Used both as the registry key for saved settings and as the help topic.
  ''' </summary>
  Private ObjKey As String = "PlcShpRed"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    ' Stays empty on success, which closes the form; any text keeps the form open and is shown
    ' instead.
    Dim ErrMsg As String = ""
    Using Shp As New ShapeFile
      'Open File
      Shp.Open(ShpFil.Text)
      ' Only polyline shapefiles are drawn; any other type just sets the error message.
      If Shp.FileType = ShapeSupport.ShapeType.Polyline Then
        Dim recCnt As Integer = CInt(Shp.Count)
        Dim dataDic As New Dictionary(Of String, String)
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing", recCnt)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing PolyContours ... ", False)
        'Process Data
        Dim ElevKey As String = ElvLst.Text _
                                      .Replace("<", "") _
                                      .Replace(">", "")
        ' All records share one transaction and Commit runs only after the loop, so an exception
        ' part way through leaves no polylines behind.
        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
          'Get Model Space Block Table Record For Write 
          Dim BlkTblRec As Teigha.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
          For Pos As Integer = 0 To recCnt - 1
            Dim verLst As List(Of List(Of Teigha.Geometry.Point3d)) = Shp.ReadPoints(Pos)
            ' Records without point lists are skipped, but progress is still bumped below, keeping
            ' the count equal to recCnt.
            If verLst.Count > 0 Then
              'read data record
              dataDic = Shp.ReadData(Pos)
              For Each verSin As List(Of Teigha.Geometry.Point3d) In verLst
                ' Reprojects only when both systems are set and differ ignoring case; a new
                ' ProjectX is created for each part, and the same list is then passed to
                ' AddLwPolyline.
                If DotNetSupp.GenStrings.IsValid(CrdSys.Text) AndAlso DotNetSupp.GenStrings.IsValid(DwgCod) AndAlso CrdSys.Text.ToUpper <> DwgCod.ToUpper Then
                  Using PrjTrn As New ProjectX(CrdSys.Text, DwgCod)
                    PrjTrn.TransformList(verSin)
                  End Using
                End If
                Dim pLin As Teigha.DatabaseServices.Polyline = SupExtBlockRec.AddLwPolyline(BlkTblRec, verSin, Nothing)
                pLin.SetDatabaseDefaults()

                'ЭЛЕВАЦИЯ
                If ElvLst.SelectedIndex > -1 Then
                  ' ElevKey is the selected field without brackets, for example "<ELEV>" becomes
                  ' "ELEV"; a field absent from the record makes the dictionary throw.
                  Dim temElv As Object = dataDic.Item(ElevKey)
                  If TypeOf (temElv) Is String Then
                    Dim ValTxt As String = CType(temElv, String)
                    ValTxt = DotNetSupp.GenStrings.StripAlpha(DotNetSupp.GenStrings.StripSpaces(ValTxt))
                    pLin.Elevation = DotNetSupp.GenStrings.ToDouble(ValTxt)
                  Else
                    pLin.Elevation = CDbl(dataDic.Item(ElevKey))
                  End If
                End If

                'СЛОЙ
                If LayTog.Checked = True Then
                  ' Elevation rounded to three decimals, modulo the interval: with interval 100,
                  ' 200.0004 gives 200.000 and 0, so major; 250 gives 50, so minor. An interval of
                  ' 0 yields NaN, which is never 0, so every line goes minor.
                  If CDbl(Math.Round(pLin.Elevation, 3) Mod (ConInt.Value)) = 0 Then 'Мажор
                    Dim laynam As String = MajLst.Text
                    ' A bracketed choice is resolved from this record's attribute, so each record
                    ' can land on its own layer.
                    If laynam.StartsWith("<") And laynam.EndsWith(">") Then
                      laynam = dataDic.Item(laynam.Replace("<", "").Replace(">", ""))
                    End If
                    pLin.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, laynam, -1)
                  Else 'Минор
                    Dim laynam As String = MinLst.Text
                    If laynam.StartsWith("<") And laynam.EndsWith(">") Then
                      laynam = dataDic.Item(laynam.Replace("<", "").Replace(">", ""))
                    End If
                    pLin.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, laynam, -1)
                  End If
                End If
                'ЦВЕТ ПОЛИЛИНИЙ
                pLin.ColorIndex = 256
              Next
            End If

            ' Advanced once per record, not per part.
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
          Next

          Trans.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing PolyContours ... Done.", True)
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
      Else
        ErrMsg = "Shape File Does Not Contain Polylines !!!"
      End If
    End Using
    If DotNetSupp.GenStrings.IsValid(ErrMsg) Then
      MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text)
    Else
      Close()
    End If
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

    Close()
  End Sub

  Private Sub LayTog_CheckedChanged(sender As Object, e As EventArgs) Handles LayTog.CheckedChanged

    MajLab.Enabled = LayTog.Checked
    MajLst.Enabled = LayTog.Checked
    MinLab.Enabled = LayTog.Checked
    MinLst.Enabled = LayTog.Checked
    ConLab.Enabled = LayTog.Checked
    ConInt.Enabled = LayTog.Checked
  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Only the layer toggle and interval are saved; list selections are rebuilt on every load.
    DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "LayTog", LayTog.Checked)
    DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ConInt", ConInt.Value)
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
      DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
    End If


    If Debugger.IsAttached = False Then
      ' Adds the product prefix only outside the debugger.
      Text = "MapWorks " & Text
    End If


    LayTog.Checked = CBool(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "LayTog", True))
    ' Defaults to an interval of 100 when nothing is saved.
    ConInt.Value = CDec(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ConInt", 100.0))
    'GENERATE LAYER LIST
    Using TmpTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
      Dim layLst As List(Of String) = SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
      If layLst.Count > 0 Then
        MajLst.Items.AddRange(layLst.ToArray)
        MinLst.Items.AddRange(layLst.ToArray)
      End If
      ' Read here so Accept_Click can compare it with CrdSys.
      DwgCod = Project.DwgCodeGet
      CrdSel.Enabled = DotNetSupp.GenStrings.IsValid(DwgCod)
    End Using

    ' Called directly so the layer controls match the restored checkbox even if setting it raised
    ' no change event.
    LayTog_CheckedChanged(Nothing, Nothing)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub ShpSel_Click(sender As Object, e As EventArgs) Handles ShpSel.Click
    Using ShpDlg As New OpenFileDialog
      ShpDlg.Filter = "ESRI Files (*.shp)|*.shp"
      ShpDlg.Title = "Select Shape File"
      If ShpDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        Dim filNam = IO.Path.GetFileNameWithoutExtension(ShpDlg.FileName)
        ShpFil.Text = ShpDlg.FileName
        'Проверяем наличие файла DBF
        DbfFil = IO.Path.ChangeExtension(ShpFil.Text, ".dbf")
        If IO.File.Exists(DbfFil) = True Then
          Dim dbfLst As List(Of DotNetSupp.GenDataTable.DataField) = DotNetSupp.GenDataTable.DbfFields(DbfFil)
          ElvLst.Items.Clear()
          ' Walks backwards so RemoveAt does not shift entries not yet checked; this drops fields
          ' from a previously chosen file while keeping real layer names.
          For idx As Integer = MajLst.Items.Count - 1 To 0 Step -1
            If MajLst.Items(idx).ToString.StartsWith("<") And MajLst.Items(idx).ToString.EndsWith(">") Then MajLst.Items.RemoveAt(idx)
          Next
          For idx As Integer = MinLst.Items.Count - 1 To 0 Step -1
            If MinLst.Items(idx).ToString.StartsWith("<") And MinLst.Items(idx).ToString.EndsWith(">") Then MinLst.Items.RemoveAt(idx)
          Next
          For Each itm In dbfLst
            ElvLst.Items.Add("<" & itm.FldNam & ">")
            MajLst.Items.Add("<" & itm.FldNam & ">")
            MinLst.Items.Add("<" & itm.FldNam & ">")
          Next
          ' Auto-selects only when there is exactly one field; otherwise the user must pick, or
          ' elevation is left unset.
          If ElvLst.Items.Count = 1 Then
            ElvLst.SelectedIndex = 0
          End If
          'EXTRACT CURRENT PROJECT SYSTEM
          CrdSys.Text = Project.FindProjection(ShpFil.Text)
          Accept.Enabled = True
        Else
          MsgBox("Corresponding Data File Missing !!!", MsgBoxStyle.Exclamation, Text)
          Accept.Enabled = False
        End If
      End If

    End Using
  End Sub

  Private Sub CrdSel_Click(sender As Object, e As EventArgs) Handles CrdSel.Click
    Dim prjTxt As String = Project.SelectSystem(CrdSys.Text)
    ' An empty result, such as a cancelled selection, leaves the current system unchanged.
    If DotNetSupp.GenStrings.IsValid(prjTxt) = True Then
      CrdSys.Text = prjTxt
    End If
  End Sub

#End Region


End Class
