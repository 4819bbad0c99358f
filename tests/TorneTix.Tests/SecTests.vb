Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Cross-section jobs (Sec*), run as the commands run them after the licence check.</summary>
Public Class SecTests

    Private Shared ReadOnly Property Db As Database
        Get
            Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        End Get
    End Property

    ''' <summary>Sample lines across Road every 50 from 1000 to 1250, 20 left and 30 right, series "Road-001-Samples".</summary>
    Friend Shared Sub SampleLines()
        HostTest.WhileShown(Of SecSampleLines)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleLines),
            Sub(Frm)
                Frm.StaInt.Text = "50" : Frm.MaxLft.Text = "20" : Frm.MaxRgt.Text = "30"
                Frm.SmpBeg.Checked = True : Frm.SmpEnd.Checked = False : Frm.SmpPcs.Checked = False
                Frm.SmpAdd.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub SecSmpLinDrawsSampleLinesAcrossTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Smp As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliId, "Road-001-Samples")
            Assert.Equal({1000.0, 1050, 1100, 1150, 1200, 1250}, Smp.Keys.Select(Function(K) Math.Round(K, 6)).ToArray())
            Dim Pln As Polyline = Trn.GetObject(Smp(1050), OpenMode.ForRead)
            Assert.Equal("Sections", Pln.Layer)
            Assert.True(New Point2d(50, 20).IsEqualTo(Pln.GetPoint2dAt(0)), Pln.GetPoint2dAt(0).ToString())
            Assert.True(New Point2d(50, 0).IsEqualTo(Pln.GetPoint2dAt(1)), Pln.GetPoint2dAt(1).ToString())
            Assert.True(New Point2d(50, -30).IsEqualTo(Pln.GetPoint2dAt(2)), Pln.GetPoint2dAt(2).ToString())
        End Using
    End Sub

End Class
