Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' Entity data commands (EntDat*): the fields kept as "NAME¦value" strings under DSMW_XDATA, run as
''' their commands call them behind the licence check.
''' </summary>
Public Class EntDatTests

    ''' <summary>Gives the entity of the handle the entity data fields (name, value, name, value ...).</summary>
    Private Shared Sub Give(hnd As String, ParamArray kv As String())
        Dim Db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            ' DSMW_XDATA is registered in the RegAppTable when the drawing does not have it yet,
            ' as extended data must name a registered application.
            Dim Rat As RegAppTable = CType(Trn.GetObject(Db.RegAppTableId, OpenMode.ForWrite), RegAppTable)
            If Not Rat.Has("DSMW_XDATA") Then
                Dim Rec As New RegAppTableRecord() With {.Name = "DSMW_XDATA"}
                Rat.Add(Rec) : Trn.AddNewlyCreatedDBObject(Rec, True)
            End If
            ' The handle string is read as hexadecimal, the form the entity-adding helpers return.
            ' GetObjectId is called with False so that no id is created for a handle that has
            ' none.
            Dim Ent As Entity = CType(Trn.GetObject(Db.GetObjectId(False, New Handle(System.Convert.ToInt64(hnd, 16)), 0), OpenMode.ForWrite), Entity)
            ' Code 1001 opens the application's data. Each pair becomes one code 1000 string, so
            ' "NAME", "Main St" is stored as "NAME¦Main St". kv must hold an even count, as kv(I +
            ' 1) is read for each name.
            Dim Rbf As New ResultBuffer(New TypedValue(1001, "DSMW_XDATA"))
            For I As Integer = 0 To kv.Length - 1 Step 2 : Rbf.Add(New TypedValue(1000, kv(I) & "¦" & kv(I + 1))) : Next
            Ent.XData = Rbf
            ' Without Commit, the new registration and the data would be rolled back when the
            ' transaction is disposed.
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>The entity data fields of each model-space entity, as "NAME=value,NAME=value" ("-" for none).</summary>
    Private Shared Function Data() As List(Of String)
        ' There is one string per model-space entity, in the order HostTest.Ents gives. Only code
        ' 1000 values are kept, so the application name is left out: "NAME¦Main St" and
        ' "ELEV¦12.5" become "NAME=Main St,ELEV=12.5", and an empty value gives "NAME=".
        Dim Res As New List(Of String)
        For Each Ent As Entity In HostTest.Ents(Of Entity)()
            Dim Rbf As ResultBuffer = Ent.GetXDataForApplication("DSMW_XDATA")
            If Rbf Is Nothing Then Res.Add("-") : Continue For
            Res.Add(String.Join(",", Rbf.AsArray().Where(Function(Tv) Tv.TypeCode = 1000).Select(Function(Tv) CStr(Tv.Value).Replace("¦", "="))))
        Next
        Return Res
    End Function

    Private Shared Function Square() As String
        ' The points 0,0, 100,0, 100,100 and 0,100 make a 100 by 100 square whose centre, 50,50,
        ' is where later tests expect labels.
        Return LabData.Add(LabData.Pline(True, 0, 0, 100, 0, 100, 100, 0, 100))
    End Function

    Private Shared Function Disc() As String
        ' The disc lies at y 150 with radius 5, wholly outside the square, so nothing done inside
        ' the square reaches it.
        Return LabData.Add(New Circle(New Point3d(0, 150, 0), Vector3d.ZAxis, 5))
    End Function

    <Fact>
    Public Sub EntDatBrkSplitsTheObjectAndEveryPieceKeepsItsData()
        HostTest.NewDrawing()
        Dim Lin As String = LabData.Add(New Line(New Point3d(0, 0, 0), New Point3d(100, 0, 0)))
        Give(Lin, "NAME", "Main St", "ELEV", "12.5")
        ' The answers are the line, then two points just off it. The pieces of 30, 30 and 40 show
        ' the breaks fall at x 30 and 60, as if the points were projected onto the line.
        HostTest.Answer(Lin, "30,1", "60,-1")
        EntDataCmds.Break()
        ' Lengths are rounded to six places so floating error does not fail the exact compare.
        Assert.Equal({30.0, 30.0, 40.0}, HostTest.Ents(Of Line)().Select(Function(L) Math.Round(L.Length, 6)))
        Assert.Equal({"NAME=Main St,ELEV=12.5", "NAME=Main St,ELEV=12.5", "NAME=Main St,ELEV=12.5"}, Data())
    End Sub

    ''' <summary>Picks the boundary in EntDataCont with the option set, accepts, and returns the boundary's data.</summary>
    Private Shared Function Contained(bnd As String, setOpt As Action(Of EntDataCont)) As String
        LabData.View(50, 50, 300)
        HostTest.ShownDriven(New EntDataCont, Sub(Frm)
                                   setOpt(Frm)
                                   ' The pick is queued before ObjSel is clicked because that
                                   ' click prompts for the boundary.
                                   HostTest.Answer(bnd)
                                   Frm.ObjSel.PerformClick()
                                   Frm.Accept.PerformClick()
                               End Sub)
        ' In each caller the boundary is the first entity added, so its data is at index 0.
        Return Data()(0)
    End Function

    <Fact>
    Public Sub EntDatConWritesTextsInsideEachBoundaryIntoItsFields()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        ' The fields start with empty values for the command to fill.
        Give(Bnd, "NAME", "", "OWNER", "", "USE", "")
        ' Texts at y 60 and 40 and the MText at y 20 lie inside the square; the text at y 140 is
        ' outside and must be left out of the fields.
        LabData.Add(New DBText() With {.Position = New Point3d(10, 60, 0), .TextString = "Lot 4", .Height = 2})
        LabData.Add(New DBText() With {.Position = New Point3d(10, 40, 0), .TextString = "Smith", .Height = 2})
        LabData.Add(New DBText() With {.Position = New Point3d(10, 140, 0), .TextString = "Outside", .Height = 2})
        LabData.Add(New MText() With {.Location = New Point3d(10, 20, 0), .Contents = "Garden", .TextHeight = 2})
        ' Stacked text: the texts from the top down fill the checked fields in their order.
        Assert.Equal("NAME=Lot 4,OWNER=Smith,USE=Garden", Contained(Bnd, Sub(Frm) Frm.OptSta.Checked = True))
    End Sub

    <Fact>
    Public Sub EntDatConTakesTheFieldNameFromTheTextsLayer()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        Give(Bnd, "NAME", "", "OWNER", "")
        Dim Txt As New DBText() With {.Position = New Point3d(10, 40, 0), .TextString = "Smith", .Height = 2}
        LabData.Add(Txt)
        Dim Db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            ' The layer must exist before the text can be moved onto it. Commit keeps both
            ' changes.
            Dim Lt As LayerTable = CType(Trn.GetObject(Db.LayerTableId, OpenMode.ForWrite), LayerTable)
            Dim Lay As New LayerTableRecord() With {.Name = "OWNER"}
            Lt.Add(Lay) : Trn.AddNewlyCreatedDBObject(Lay, True)
            CType(Trn.GetObject(HostTest.Ents(Of DBText)().Single().ObjectId, OpenMode.ForWrite), DBText).Layer = "OWNER"
            Trn.Commit()
        End Using
        ' With OptLay, the text on layer OWNER fills only the field of that name, and NAME stays
        ' empty.
        Assert.Equal("NAME=,OWNER=Smith", Contained(Bnd, Sub(Frm) Frm.OptLay.Checked = True))
    End Sub

    <Fact>
    Public Sub EntDatCpyMergesTheSourcesDataIntoTheTargets()
        HostTest.NewDrawing()
        Dim Src As String = Square()
        Dim Trg As String = Disc()
        Give(Src, "NAME", "Main St", "ELEV", "12.5")
        Give(Trg, "OWNER", "X", "NAME", "Old")
        ' The source is answered first, then the target.
        HostTest.Answer(Src, Trg)
        EntDataCmds.Copy()
        ' The target's OWNER stays in place, its NAME is overwritten where it stands, and ELEV is
        ' added at the end. Index 1 is the disc, the second entity added.
        Assert.Equal("OWNER=X,NAME=Main St,ELEV=12.5", Data()(1))
    End Sub

    <Fact>
    Public Sub EntDatDelBlanksTheValuesOrRemovesTheFields()
        HostTest.NewDrawing()
        Dim One As String = Square()
        Dim Two As String = Disc()
        Give(One, "NAME", "Main St", "ELEV", "12.5")
        Give(Two, "OWNER", "X")
        ' "No" keeps the field names and blanks their values, giving "NAME=,ELEV=". "Yes" takes
        ' the whole entry away, so Data reports "-" for the disc.
        HostTest.Answer(One, "No")
        EntDataCmds.Delete()
        HostTest.Answer(Two, "Yes")
        EntDataCmds.Delete()
        Assert.Equal({"NAME=,ELEV=", "-"}, Data())
    End Sub

    <Fact>
    Public Sub EntDatDrwDrawsWhatTheMetRulesSay()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        Give(Bnd, "LOT", "12", "OWNER", "Smith")
        HostTest.ShownDriven(New EntDataDraw, Sub(Frm)
                                   Frm.RowAdd.PerformClick()
                                   ' Row 0's rule "LOT = 12" matches the square, and the brackets
                                   ' in its text are filled from the fields, giving "Lot 12
                                   ' Smith".
                                   Frm.PrcGrd.Item(1, 0).Value = "LOT = 12"
                                   Frm.PrcGrd.Item(2, 0).Value = "MTEXT"
                                   Frm.PrcGrd.Item(3, 0).Value = "Lot [LOT] [OWNER]"
                                   Frm.PrcGrd.Item(4, 0).Value = "2.5"
                                   Frm.PrcGrd.Item(5, 0).Value = "90"
                                   Frm.RowAdd.PerformClick()
                                   ' Row 1's rule "OWNER SW JO" does not match Smith, so Single
                                   ' below proves that this row draws nothing.
                                   Frm.PrcGrd.Item(1, 1).Value = "OWNER SW JO"
                                   Frm.PrcGrd.Item(2, 1).Value = "MTEXT"
                                   Frm.PrcGrd.Item(3, 1).Value = "Jones"
                                   HostTest.Answer(Bnd)
                                   Frm.ObjSel.PerformClick()
                                   Frm.Accept.PerformClick()
                               End Sub)
        Dim Txt As MText = HostTest.Ents(Of MText)().Single()
        Assert.Equal("Lot 12 Smith", Txt.Contents)
        Assert.Equal(2.5, Txt.TextHeight)
        ' The rotation is given in degrees.
        Assert.Equal(Math.PI / 2, Txt.Rotation, 9)
        ' The text is placed at 50,50, the centre of the square.
        Assert.Equal(New Point3d(50, 50, 0), Txt.Location)
        ' The drawn text carries its own DSMW_XDATADRAW data.
        Assert.NotNull(Txt.GetXDataForApplication("DSMW_XDATADRAW"))
    End Sub

    <Fact>
    Public Sub EntDatElvRaisesObjectsToTheChosenField()
        HostTest.NewDrawing()
        Dim Lin As String = LabData.Add(New Line(New Point3d(0, 0, 0), New Point3d(100, 0, 0)))
        Dim Cir As String = Disc()
        LabData.Add(New Line(New Point3d(0, 10, 3), New Point3d(100, 10, 3)))
        ' With no object data in the drawing yet, nothing is elevated.
        HostTest.Answer("ALL")
        EntDataCmds.Elevate()
        Give(Lin, "NAME", "Main St", "ELEV", "12.5")
        Give(Cir, "ELEV", "7")
        ' The fields are listed sorted: 1 ELEV, 2 NAME.
        HostTest.Answer("ALL", "1")
        ' Echoed captures what the command prints, where the count of elevated objects appears.
        Assert.Contains("Total of (2) Objects Elevated", HostTest.Echoed(Sub() EntDataCmds.Elevate()))
        ' The first line takes ELEV 12.5. The third line, index 1 among lines, has no data and
        ' keeps its z of 3.
        Assert.Equal(12.5, HostTest.Ents(Of Line)()(0).StartPoint.Z)
        Assert.Equal(7, HostTest.Ents(Of Circle)().Single().Center.Z)
        Assert.Equal(3, HostTest.Ents(Of Line)()(1).StartPoint.Z)
        ' A choice past the two fields, or a cancelled one, elevates nothing.
        HostTest.Answer("ALL", "3")
        ' These calls assert nothing; they only have to finish without throwing.
        EntDataCmds.Elevate()
        HostTest.Answer("ALL", "*Cancel*")
        EntDataCmds.Elevate()
    End Sub

    <Fact>
    Public Sub EntDatExpExplodesAndEveryPartKeepsTheData()
        HostTest.NewDrawing()
        Dim Pln As String = LabData.Add(LabData.Pline(False, 0, 0, 10, 0, 10, 10))
        Give(Pln, "NAME", "Main St")
        HostTest.Answer(Pln)
        ' The open polyline has three vertices, so exploding it gives two lines, and each one gets
        ' the polyline's fields.
        EntDataCmds.Explode()
        Assert.Empty(HostTest.Ents(Of Polyline)())
        Assert.Equal(2, HostTest.Ents(Of Line)().Count)
        Assert.Equal({"NAME=Main St", "NAME=Main St"}, Data())
    End Sub

    <Fact>
    Public Sub EntDatFltShowsAndSavesTheSelectedObjectsData()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        Give(Bnd, "LOT", "12", "OWNER", "Smith")
        Dim Pal As New IntelliCAD.Windows.PaletteSet("EntDatFlt", "EntDatFlt", New Guid("196CBE4C-D1AE-4042-924A-693AC7542B5C"))
        Pal.Visible = True
        Dim Frm As New EntDataFloat
        Pal.Add("EntDatFlt", Frm)
        Try
            Dim Ed As IntelliCAD.EditorInput.Editor = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
            ' Setting the implied selection is what makes the floating form load the selected
            ' object's fields.
            Ed.SetImpliedSelection(IntelliCAD.EditorInput.SelectionSet.FromObjectIds(HostTest.ModelSpaceIds().ToArray()))
            Assert.Equal("(1) Objects Selected", Frm.StaLab.Text)
            ' Column 0 lists the field names in the order the object holds them.
            Assert.Equal({"LOT", "OWNER"}, Frm.WrkGrd.Rows.Cast(Of DataGridViewRow)().Select(Function(R) CStr(R.Cells(0).Value)))
            ' Cell (1, 1) is the value of the second field, OWNER. ObjSav writes the grid back to
            ' the object.
            Frm.WrkGrd(1, 1).Value = "Jones"
            Frm.ObjSav.PerformClick()
            Assert.Equal("LOT=12,OWNER=Jones", Data()(0))
        Finally
            ' The form is hidden and disposed so that it does not react to selections made in
            ' later tests.
            Pal.Visible = False
            Frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EntDatFndSelectsTheObjectsWhoseFieldHoldsTheValue()
        HostTest.NewDrawing()
        Dim One As String = Square()
        Dim Two As String = Disc()
        Give(One, "NAME", "Main St", "ELEV", "12.5")
        Give(Two, "NAME", "Oak Ave", "NOTE", "main")
        ' The answers are the selection, the field, then the value. The square's NAME "Main St"
        ' matches "main" although it differs in case and holds more text. The disc's "main" is in
        ' NOTE, not NAME, so it is not selected.
        HostTest.Answer("ALL", "NAME", "main")
        Assert.Contains("Total of (1) Figures Selected", HostTest.Echoed(Sub() EntDataCmds.FindValue()))
        Dim Ed As IntelliCAD.EditorInput.Editor = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        ' The selected ids are compared by handle, in the same hexadecimal form that was returned
        ' when the entities were added.
        Assert.Equal({One}, Ed.SelectImplied().Value.GetObjectIds().Select(Function(Id) Id.Handle.ToString()))
    End Sub

    <Fact>
    Public Sub EntDatManWritesEditedCellsBack()
        HostTest.NewDrawing()
        Dim One As String = Square()
        Dim Two As String = Disc()
        Give(One, "LOT", "12", "OWNER", "Smith")
        Give(Two, "LOT", "13")
        Dim Rows As New List(Of String)
        HostTest.ShownDriven(New EntDataGrid, Sub(Frm)
                                   For R As Integer = 0 To Frm.WrkGrd.RowCount - 1
                                       ' Each row reads as the handle, then one cell per field.
                                       ' The disc has no OWNER, so its row ends with an empty
                                       ' cell: "|13|".
                                       Rows.Add(String.Join("|", Frm.WrkGrd.Rows(R).Cells.Cast(Of DataGridViewCell)().Select(Function(C) C.Value.ToString())))
                                   Next
                                   ' Cell (2, 1) is the OWNER column of the disc's row. The edit
                                   ' goes through BeginEdit, the editing control and EndEdit, as
                                   ' typing would.
                                   Frm.WrkGrd.CurrentCell = Frm.WrkGrd(2, 1)
                                   Frm.WrkGrd.BeginEdit(True)
                                   Frm.WrkGrd.EditingControl.Text = "Jones"
                                   Frm.WrkGrd.EndEdit()
                                   Frm.Accept.PerformClick()
                               End Sub)
        Assert.Equal({One & "|12|Smith", Two & "|13|"}, Rows)
        Assert.Equal({"LOT=12,OWNER=Smith", "LOT=13,OWNER=Jones"}, Data())
    End Sub

    <Fact>
    Public Sub EntDatLabLabelsObjectsFromTheTemplate()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        Give(Bnd, "LOT", "12", "OWNER", "Smith")
        Dim Flds As New List(Of String)
        HostTest.ShownDriven(New EntDataLabel, Sub(Frm)
                                    ' The field list is filled from the drawing's data before any
                                    ' object is picked.
                                    Flds.AddRange(Frm.FldLst.Items.Cast(Of String)())
                                    Frm.DatTpl.Text = "Lot [LOT]" & vbCrLf & "[OWNER]"
                                    HostTest.Answer(Bnd)
                                    Frm.Accept.PerformClick()
                                End Sub)
        Assert.Equal({"LOT", "OWNER"}, Flds)
        Dim Txt As MText = HostTest.Ents(Of MText)().Single()
        ' The line break in the template is written as the MText paragraph code \P.
        Assert.Equal("Lot 12\PSmith", Txt.Contents)
        Assert.Equal(New Point3d(50, 50, 0), Txt.Location)
    End Sub

    <Theory>
    <InlineData("Present")>
    <InlineData("Absent")>
    Public Sub EntDatLitCountsTheObjectsWithOrWithoutData(opt As String)
        HostTest.NewDrawing()
        Give(Square(), "NAME", "Main St")
        Disc()
        Disc()
        HostTest.Answer(opt, "ALL")
        ' "Present" counts the one square that has data, and "Absent" counts the two discs that
        ' have none.
        Assert.Contains("DS> " & If(opt = "Present", 1, 2) & " Qualifying Objects Found.", HostTest.Echoed(Sub() EntDataCmds.Highlight()))
    End Sub

    ''' <summary>
    ''' Shows the exchange form, pairs the fields with the properties (field, property ...), selects
    ''' the objects, picks the direction and clicks OK; returns the fields offered.
    ''' </summary>
    Private Shared Function Exchange(objs As String, toData As Boolean, ParamArray pairs As String()) As List(Of String)
        Dim Flds As New List(Of String)
        ' Okay is true only if Accept is disabled before objects are chosen, then enabled with
        ' TblNam disabled once the selection is made.
        Dim Okay As Boolean = False
        HostTest.ShownDriven(New EntDataProp, Sub(Frm)
                                   Flds.AddRange(Frm.DatFld.Items.Cast(Of String)())
                                   Okay = Not Frm.Accept.Enabled
                                   For I As Integer = 0 To pairs.Length - 1 Step 2
                                       Frm.RowAdd.PerformClick()
                                       ' Each pair fills one new row, I \ 2, with the field in
                                       ' column 0 and the property in column 1.
                                       Frm.WrkGrd(0, I \ 2).Value = pairs(I)
                                       Frm.WrkGrd(1, I \ 2).Value = pairs(I + 1)
                                   Next
                                   HostTest.Answer(objs)
                                   Frm.SelObj.PerformClick()
                                   Okay = Okay AndAlso Frm.Accept.Enabled AndAlso Not Frm.TblNam.Enabled
                                   Frm.PrpDat.Checked = toData
                                   ' PrpDat and DatPrp are set as opposites, so exactly one
                                   ' direction is chosen.
                                   Frm.DatPrp.Checked = Not toData
                                   Frm.Accept.PerformClick()
                               End Sub)
        Assert.True(Okay)
        Return Flds
    End Function

    <Fact>
    Public Sub EntDatPrpSetsThePropertiesFromTheDataFields()
        HostTest.NewDrawing()
        Dim Bnd As String = Square()
        Give(Bnd, "LOT", "12", "ELEV", "5", "COL", "3")
        Dim Flds As List(Of String) = Exchange(Bnd, False, "ELEV", "Elevation", "LOT", "Radius", "COL", "Color")
        ' The fields are offered in the object's own order, LOT, ELEV, COL, not in the order the
        ' pairs were given.
        Assert.Equal({"LOT", "ELEV", "COL"}, Flds)
        Dim Pln As Polyline = HostTest.Ents(Of Polyline)().Single()
        ' A polyline has no radius: that row is passed over.
        Assert.Equal(5.0, Pln.Elevation)
        ' The ELEV value 5 becomes the elevation, and the COL value 3 becomes colour index 3.
        Assert.Equal(3, Pln.ColorIndex)
    End Sub

    <Fact>
    Public Sub EntDatPrpWritesThePropertiesIntoTheDataFieldsOfEachObject()
        HostTest.NewDrawing()
        Dim Bnd As String = Square(), Dsc As String = Disc()
        Give(Bnd, "LOT", "12", "ELEV", "5")
        Give(Dsc, "LOT", "7", "ELEV", "1")
        Exchange(Bnd & " " & Dsc, True, "ELEV", "Elevation", "LOT", "Radius")
        ' The square has no radius and the disc no elevation: each keeps that field as it was.
        Assert.Equal({"LOT=12,ELEV=0", "LOT=5,ELEV=1"}, Data())
    End Sub

End Class
