Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' This dialog makes a 3D solid of the ground under a drawing surface (TIN or grid): its top is
''' the surface's triangles, its bottom the same triangles flat at the base elevation, and its
''' sides stand on the surface's outer edges.
''' </summary>
Public Class SurMakeSolid

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "SurSolMak"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim BasVal As Double = ToDouble(BasElv.Text)
        Dim ProTim As Date = Now

        EchoString(ActEdt, "DS> Creating Surface Solid ... ", False)
        DoEvents()

        Using SolTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            ' Grids come back triangulated, so both kinds give indexed triangles.
            Dim TinHed As New TinSupport.OldHeader
            Dim TinPts() As Point3d = Nothing
            Dim TinTri() As TinSupport.TinTriangle = Nothing
            Dim TinEdg() As TinSupport.TinEdge = Nothing
            Dim BdrPts() As Point3d = Nothing
            Surfaces.GetTinData(SurNam.Text, TinHed, TinPts, TinTri, TinEdg, BdrPts)

            If TinTri Is Nothing OrElse TinTri.Length = 0 Then
                EchoString(ActEdt, "DS> Creating Surface Solid ... Surface Has No Triangles !!!", True)
                Exit Sub
            End If

            ' Vertices 0 to N-1 are the surface points and N to 2N-1 the same points at the base.
            Dim PntCnt As Integer = TinPts.Length
            Dim MesPts As New List(Of Point3d)(TinPts)
            For Each TinPnt As Point3d In TinPts
                MesPts.Add(New Point3d(TinPnt.X, TinPnt.Y, BasVal))
            Next

            Dim FacLst As New Int32Collection
            Dim EdgDic As New Dictionary(Of Long, Boolean)
            Dim FacCnt As Integer = 0
            Dim LowElv As Double = Double.MaxValue

            For Each TriEnt As TinSupport.TinTriangle In TinTri

                Dim IdxOne As Integer = CInt(TriEnt.Id1)
                Dim IdxTwo As Integer = CInt(TriEnt.Id2)
                Dim IdxTre As Integer = CInt(TriEnt.Id3)

                ' Each top face runs anticlockwise seen from above, so it faces up. A triangle
                ' with no plan area is left out.
                Dim CrsVal As Double = (TinPts(IdxTwo).X - TinPts(IdxOne).X) * (TinPts(IdxTre).Y - TinPts(IdxOne).Y) -
                                       (TinPts(IdxTwo).Y - TinPts(IdxOne).Y) * (TinPts(IdxTre).X - TinPts(IdxOne).X)
                If CrsVal = 0 Then Continue For
                If CrsVal < 0 Then
                    Dim IdxTmp As Integer = IdxTwo : IdxTwo = IdxTre : IdxTre = IdxTmp
                End If

                LowElv = Math.Min(LowElv, Math.Min(TinPts(IdxOne).Z, Math.Min(TinPts(IdxTwo).Z, TinPts(IdxTre).Z)))

                FacLst.Add(3) : FacLst.Add(IdxOne) : FacLst.Add(IdxTwo) : FacLst.Add(IdxTre)
                ' The bottom copy runs the other way round, so it faces down.
                FacLst.Add(3) : FacLst.Add(IdxTre + PntCnt) : FacLst.Add(IdxTwo + PntCnt) : FacLst.Add(IdxOne + PntCnt)
                FacCnt += 2

                EdgDic(EdgeKey(IdxOne, IdxTwo, PntCnt)) = True
                EdgDic(EdgeKey(IdxTwo, IdxTre, PntCnt)) = True
                EdgDic(EdgeKey(IdxTre, IdxOne, PntCnt)) = True

            Next

            ' The base must lie below every triangle corner, so that every side has a height.
            If LowElv <= BasVal Then
                EchoString(ActEdt, "DS> Creating Surface Solid ... Base Elevation Not Below Surface !!!", True)
                MsgBox("Base Elevation Must Be Below the Surface", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' An edge that no neighbouring triangle runs the other way is on the surface's edge
            ' (outer border or hole). Its side face runs B, A, A', B', facing away from the
            ' triangle.
            For Each EdgKvp As KeyValuePair(Of Long, Boolean) In EdgDic
                Dim IdxBeg As Integer = CInt(EdgKvp.Key \ PntCnt)
                Dim IdxEnd As Integer = CInt(EdgKvp.Key Mod PntCnt)
                If Not EdgDic.ContainsKey(EdgeKey(IdxEnd, IdxBeg, PntCnt)) Then
                    FacLst.Add(4) : FacLst.Add(IdxEnd) : FacLst.Add(IdxBeg) : FacLst.Add(IdxBeg + PntCnt) : FacLst.Add(IdxEnd + PntCnt)
                    FacCnt += 1
                End If
            Next

            Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' The closed mesh is turned into the solid; only the solid goes in the drawing.
            Using SurMsh As New SubDMesh
                SurMsh.SetDatabaseDefaults()
                SurMsh.SetSubDMesh(SupExtPntCollection.ToCollection(MesPts), FacLst, 0)
                Dim SurSol As Solid3d = SurMsh.ConvertToSolid(False, False)
                SurSol.SetDatabaseDefaults()
                SurSol.LayerId = LayerAdd(ActDbs, LayNam.Text)
                BtrMod.AppendEntity(SurSol)
                SolTrn.AddNewlyCreatedDBObject(SurSol, True)
            End Using

            SolTrn.Commit()

            EchoString(ActEdt, "DS> Creating Surface Solid ... (" & FacCnt.ToString & " Faces) " & Now.Subtract(ProTim).TotalSeconds.ToString("0.0000 Seconds"), True)

        End Using

        DoEvents()
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    ''' <summary>
    ''' One number for the edge running from IdxBeg to IdxEnd; the reverse edge has another.
    ''' </summary>
    Private Function EdgeKey(ByVal IdxBeg As Integer, ByVal IdxEnd As Integer, ByVal PntCnt As Integer) As Long

        Return CLng(IdxBeg) * PntCnt + IdxEnd

    End Function

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        Using SurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            SurNam.Items.AddRange(KeyArray(Surfaces.GetNameDict))
            SurTrn.Commit()
        End Using

        If SurNam.Items.Count > 0 Then
            ' A surface named after the drawing file is chosen over the first in the list.
            Dim DwgNam As String = IO.Path.GetFileNameWithoutExtension(ActDbs.Filename)
            If SurNam.Items.Contains(DwgNam) Then
                SurNam.Text = DwgNam
            Else
                SurNam.SelectedIndex = 0
            End If
            Accept.Enabled = True
        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub SurNam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SurNam.SelectedIndexChanged

        ' The base defaults to the whole unit at least one unit below the surface's lowest point:
        ' a low point of 101.30 gives 100.00.
        Using SurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim StaDic As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(SurNam.Text))
            If StaDic.ContainsKey("MinElevation") Then
                BasElv.Text = GenDouble.RoundBy(ToDouble(StaDic("MinElevation")) - 1.0, -1.0).ToString("0.00")
            End If
            SurTrn.Commit()
        End Using

        LayNam.Text = SurNam.Text & "_SOLID"

    End Sub

End Class
