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

    ''' <summary>A TIN surface "Ground" over -50..250 by -100..200, rising 1 in 10 northward from 100 at y = 0.</summary>
    Friend Shared Sub Ground()
        Dim Pts As New List(Of Point3d)
        For X As Double = -50 To 250 Step 50
            For Y As Double = -100 To 200 Step 50
                Pts.Add(New Point3d(X, Y, 100 + Y / 10))
            Next
        Next
        Surfaces.QuickMakeTin(Pts, "Ground")
    End Sub

    ''' <summary>SecSmpSur over Ground on the sample lines, every 10; returns the sections by station.</summary>
    Friend Shared Function SampleSurface(AliId As ObjectId) As SortedDictionary(Of Double, List(Of Point3d))
        HostTest.WhileShown(Of SecSampleSurface)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleSurface),
            Sub(Frm)
                Assert.Equal("Road-001-Samples", Frm.SmpLst.Text)
                Frm.SmpDis.Value = 10
                Frm.Accept.PerformClick()
            End Sub)
        Dim Secs As New SortedDictionary(Of Double, List(Of Point3d))
        Using Trn = Db.TransactionManager.StartTransaction()
            For Each Id As ObjectId In ComSections.GetAllSectionIds(AliId)
                Dim Sec As Polyline3d = Trn.GetObject(Id, OpenMode.ForRead)
                Dim Inf As ComSections.SectionInfo = ComSections.GetSectionInfo(Sec)
                Assert.Equal(AliId, Inf.AliOid)
                Assert.Equal("Road-001-Ground", Inf.SerNam)
                Assert.Equal("Ground-Sections", Sec.Layer)
                Secs.Add(Math.Round(Inf.StaVal, 2), SupExtCurve.Points(Sec))
            Next
        End Using
        Return Secs
    End Function

    <Fact>
    Public Sub SecSmpSurSamplesTheSurfaceAlongEachSampleLine()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Ground()
        Dim Secs = SampleSurface(AliId)
        Assert.Equal({1000.0, 1050, 1100, 1150, 1200, 1250}, Secs.Keys.ToArray())
        Dim Exp As Point3d() = {New Point3d(50, 20, 102), New Point3d(50, 10, 101), New Point3d(50, 0, 100), New Point3d(50, -10, 99), New Point3d(50, -20, 98), New Point3d(50, -30, 97)}
        Assert.Equal(6, Secs(1050).Count)
        For I As Integer = 0 To 5
            Assert.True(Exp(I).IsEqualTo(Secs(1050)(I), New Tolerance(0.000001, 0.000001)), Secs(1050)(I).ToString())
        Next
        ' Run again, the sections of the series are replaced.
        Assert.Equal(6, SampleSurface(AliId).Count)
    End Sub

End Class
