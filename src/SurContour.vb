Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' This dialog draws the contours of a drawing surface (TIN or grid) as polylines at their
''' elevations, every major interval on its own layer, from a low to a high elevation.
''' </summary>
Public Class SurContour

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "SurConGen"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim ConInt As Double = Math.Abs(ToDouble(IntVal.Text))
        Dim LowVal As Double = ToDouble(LowElv.Text)
        Dim HghVal As Double = ToDouble(HghElv.Text)

        ' A zero interval would never leave the elevation loop.
        If ConInt = 0 Then
            MsgBox("Contour Interval Must Not Be Zero", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If LowVal > HghVal Then
            MsgBox("Low Elevation Is Above High Elevation", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' Major contours fall on multiples of the interval times the major count, as in the
        ' surface drawables. Interval 1 and count 5 make 105.00 major and 103.00 minor.
        Dim MajIvl As Double = ConInt * CDbl(MajCnt.Value)
        Dim ConCnt As Integer = 0
        Dim ProTim As Date = Now

        EchoString(ActEdt, "DS> Generating Contours ... ", False)
        DoEvents()

        Using ConTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim MajOid As ObjectId = LayerAdd(ActDbs, MajLay.Text, MapDefault.SurColMaj)
            Dim MinOid As ObjectId = LayerAdd(ActDbs, MinLay.Text, MapDefault.SurColMin)

            ' Loading the surface's points makes it the current one that Contours reads.
            Surfaces.GetPoints(SurNam.Text)

            For ConElv As Double = GenDouble.RoundBy(LowVal, ConInt) To HghVal + ConInt * 0.000001 Step ConInt

                For Each ConPts As List(Of Point3d) In Surfaces.Contours(SurNam.Text, ConElv)

                    If ConPts.Count < 2 Then Continue For

                    Dim ObjElv As Double = Math.Round(ConElv, 3)
                    Dim IsMaj As Boolean = Math.Abs(ObjElv Mod MajIvl) < 0.0001 OrElse Math.Abs(Math.Abs(ObjElv Mod MajIvl) - MajIvl) < 0.0001

                    ' A run whose ends meet becomes a closed polyline without the repeated vertex.
                    Dim IsClo As Boolean = ConPts.Count > 3 AndAlso SupExtPoint3d.IsClosed(ConPts)
                    Dim VtxCnt As Integer = IIf(IsClo, ConPts.Count - 1, ConPts.Count)

                    Using NewPly As New Polyline
                        NewPly.SetDatabaseDefaults()
                        NewPly.LayerId = IIf(IsMaj, MajOid, MinOid)
                        NewPly.Elevation = ObjElv
                        NewPly.Plinegen = True
                        For VtxIdx As Integer = 0 To VtxCnt - 1
                            NewPly.AddVertexAt(NewPly.NumberOfVertices, SupExtPoint3d.To2D(ConPts(VtxIdx)), 0, 0, 0)
                        Next
                        NewPly.Closed = IsClo
                        BtrMod.AppendEntity(NewPly)
                        ConTrn.AddNewlyCreatedDBObject(NewPly, True)
                    End Using

                    ConCnt += 1

                Next

            Next

            ConTrn.Commit()

        End Using

        EchoString(ActEdt, "DS> Generating Contours ... (" & ConCnt.ToString & ") " & Now.Subtract(ProTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The interval and major count are saved on every close, Cancel included.
        RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)
        RegPutValue("MapWorks", ObjKey, "MajCnt", MajCnt.Value)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        IntVal.Text = RegGetValue("MapWorks", ObjKey, "IntVal", "1.00")
        MajCnt.Value = RegGetValue("MapWorks", ObjKey, "MajCnt", 5)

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

        ' The elevation range is the surface's own, widened to whole intervals, and the layers
        ' follow the surface name as in the surface drawables.
        Dim ConInt As Double = Math.Abs(ToDouble(IntVal.Text))

        Using SurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim StaDic As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(SurNam.Text))
            If StaDic.ContainsKey("MinElevation") AndAlso StaDic.ContainsKey("MaxElevation") Then
                LowElv.Text = GenDouble.RoundBy(ToDouble(StaDic("MinElevation")), -ConInt).ToString("0.00")
                HghElv.Text = GenDouble.RoundBy(ToDouble(StaDic("MaxElevation")), ConInt).ToString("0.00")
            End If
            SurTrn.Commit()
        End Using

        MajLay.Text = SurNam.Text & "_CONTMAJ"
        MinLay.Text = SurNam.Text & "_CONTMIN"

    End Sub

End Class
