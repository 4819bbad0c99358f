Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Borehole commands (module 64), run behind the licence check as the commands run them.</summary>
Public Class GeoTests

    ''' <summary>A new empty folder under the temporary folder, for a test's files.</summary>
    Friend Shared Function TempDir() As String
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixGeo", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Return Dir
    End Function

    ''' <summary>
    ''' Three boreholes in a header and a geology file (CSV): BH1 at (1000,5000) collar 100, BH2 at
    ''' (1100,5000) collar 98, BH3 at (1050,5100) collar 99; each with topsoil, clay and sand strata
    ''' given by depth to top and base.
    ''' </summary>
    Friend Shared Sub BoreholeFiles(dir As String, ByRef hdrFil As String, ByRef geoFil As String)
        hdrFil = IO.Path.Combine(dir, "holes.csv")
        geoFil = IO.Path.Combine(dir, "geology.csv")
        IO.File.WriteAllLines(hdrFil, {"HOLEID,NORTHING,EASTING,GROUNDLEVEL,DRILLER",
                                       "BH1,5000,1000,100,Smith", "BH2,5000,1100,98,Smith", "BH3,5100,1050,99,Jones"})
        IO.File.WriteAllLines(geoFil, {"HOLEID,LEGCODE,GEOLOGYCODE,DEPTHTOP,DEPTHBASE,DESCRIPTION",
                                       "BH1,TS,Topsoil,0,0.5,Brown topsoil", "BH1,CL,Clay,0.5,3,Stiff clay", "BH1,SA,Sand,3,6,Dense sand",
                                       "BH2,TS,Topsoil,0,0.3,Brown topsoil", "BH2,CL,Clay,0.3,2.5,Stiff clay", "BH2,SA,Sand,2.5,5,Dense sand",
                                       "BH3,TS,Topsoil,0,0.4,Brown topsoil", "BH3,CL,Clay,0.4,4,Soft clay", "BH3,SA,Sand,4,7,Dense sand"})
    End Sub

    ''' <summary>The three boreholes imported by GeoBorImp from their header and geology files (its ASC page).</summary>
    Friend Shared Function ImportBoreholes() As String
        Dim HdrFil As String = Nothing, GeoFil As String = Nothing
        BoreholeFiles(TempDir(), HdrFil, GeoFil)
        Return HostTest.Echoed(
            Sub()
                Dim Msgs As List(Of String) = HostTest.WhileShown(Of GeoBoreImport)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreImport),
                    Sub(Frm)
                        Frm.TabCon.SelectedTab = Frm.TabCon.TabPages("ImpAsc")
                        HostFileDialog.FileDialogAnswered(Sub() Frm.AscSe1.PerformClick(), HdrFil)
                        HostFileDialog.FileDialogAnswered(Sub() Frm.AscSe2.PerformClick(), GeoFil)
                        Frm.Accept.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
    End Function

    ''' <summary>The boreholes of the drawing by name, each with its position and its strata as "code depth elevation".</summary>
    Friend Shared Function Boreholes() As SortedDictionary(Of String, String)
        Dim Ret As New SortedDictionary(Of String, String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Bor As KeyValuePair(Of String, ObjectId) In GeoBoreSupport.CoresInDrawing()
                Dim Ref As BlockReference = Trn.GetObject(Bor.Value, OpenMode.ForRead)
                Dim Txt As String = Ref.Position.ToString()
                For Each Row As DataRow In GeoBoreSupport.GetBoreData(Bor.Value).Rows
                    Txt &= " " & CStr(Row("Code")) & " " & CDbl(Row("Depth")).ToString("0.0##") & " " & CDbl(Row("Elevation")).ToString("0.0##")
                Next
                Ret.Add(Bor.Key, Txt)
            Next
            Trn.Commit()
        End Using
        Return Ret
    End Function

    <Fact>
    Public Sub ImportMakesABoreholeOfEachHeaderRowWithItsStrata()
        HostTest.NewDrawing()
        Dim Out As String = ImportBoreholes()
        Assert.Contains("Borehole Block [", Out)
        Dim Bor As SortedDictionary(Of String, String) = Boreholes()
        Assert.Equal(New List(Of String) From {"BH1", "BH2", "BH3"}, Bor.Keys.ToList())
        Assert.Equal("(1000,5000,100) TS 0.5 99.5 CL 3.0 97.0 SA 6.0 94.0", Bor("BH1"))
        Assert.Equal("(1050,5100,99) TS 0.4 98.6 CL 4.0 95.0 SA 7.0 92.0", Bor("BH3"))
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Hed As Dictionary(Of String, String) = GeoBoreSupport.GetBoreHead(GeoBoreSupport.CoresInDrawing()("BH2"))
            Assert.Equal("98.00", Hed("COLLAR"))
            Assert.Equal("Smith", Hed("DRILLER"))
            Dim Ref As BlockReference = Trn.GetObject(GeoBoreSupport.CoresInDrawing()("BH2"), OpenMode.ForRead)
            Assert.Equal("BH2", SupExtBlockRef.GetAttributes(Ref)(MapDefault.GeoBorTag.ToUpper))
            Trn.Commit()
        End Using
    End Sub

End Class
