Imports Teigha.DatabaseServices
Imports Xunit

''' <summary>
''' Prj jobs that call web services, answered by the web-service stand-in started in this process
''' from small files written to a temp folder.
''' </summary>
Public Class PrjWebTests

    Private Shared ReadOnly PlcCsv As String =
        "name,lat,lon,house_number,road,city,state,postcode,country,country_code" & vbLf &
        "Town Hall,45.0,-123.0,12,Main Street,Salem,Oregon,97301,United States,us" & vbLf

    ''' <summary>
    ''' Lists each block reference in model-space order as "X,Y|TEXT|NOTES". Positions are rounded
    ''' to 0.1 so they can be compared as text.
    ''' </summary>
    Private Shared Function MarkerTexts() As List(Of String)
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim TxtLst As New List(Of String)
        Using Trn = Db.TransactionManager.StartTransaction()
            For Each Id As ObjectId In HostTest.ModelSpaceIds()
                Dim Mrk = TryCast(Trn.GetObject(Id, OpenMode.ForRead), BlockReference)
                If Mrk IsNot Nothing Then
                    Dim AttDic = SupExtBlockRef.GetAttributes(Mrk)
                    TxtLst.Add(Math.Round(Mrk.Position.X, 1) & "," & Math.Round(Mrk.Position.Y, 1) & "|" & AttDic("TEXT") & "|" & AttDic("NOTES"))
                End If
            Next
            Trn.Commit()
        End Using
        Return TxtLst
    End Function

    <Fact>
    Public Sub PrjGeoCodPlacesMarkersAtTheFoundAddressAndTheReverseAddress()
        HostTest.NewDrawing()
        Project.DwgCodeSet("UTM84-10N")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjGeoCod", "DrwPnt", "Yes")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjGeoCod", "ZomPnt", "No")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjGeoCod", "TplStr", "[House] [Road]\P[City], [State] [Zip]")
        Dim SrvObj = StartServer(Nothing, PrjTest.TempFile(".csv", PlcCsv), Nothing)
        Try
            ' One forward search for the typed address, then one reverse lookup at a point about
            ' 100 m east and 50 m north of the town hall. "eXit" ends the command's option loop.
            HostTest.Answer("Forward", "12 Main Street Salem", "Reverse", "500100,4983000", "eXit")
            PrjCmdUtils.GeoCoding()
        Finally
            ' The server is stopped in Finally, so a failing command does not leave the port in
            ' use.
            SrvObj.Stop()
        End Try
        Dim TxtLst = MarkerTexts()
        Assert.Equal(2, TxtLst.Count)
        ' Both at the town hall (latitude 45 on the zone's central meridian), not at the picked point.
        AssertStartsWith("500000,4982950.4|12 Main Street Salem|", TxtLst(0))
        ' The reverse marker's TEXT is the template filled from the found address. Its NOTES hold
        ' the place's latitude and longitude, formatted by ToStringYX.
        Assert.Equal("500000,4982950.4|12 Main Street\PSalem, Oregon 97301|" & SupExtPoint3d.ToStringYX(New Teigha.Geometry.Point3d(-123, 45, 0)), TxtLst(1))
    End Sub

    <Fact>
    Public Sub PrjOsmImpDrawsTheWaysInTheWindowWithTheirTags()
        HostTest.NewDrawing()
        Project.DwgCodeSet("UTM84-10N")
        ' The user accepted the copyright terms before (else the command opens the terms page in a browser).
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjOsmImp", "LicAcc", True)
        ' Nodes 2 and 3 are about 79 m east and 111 m north of node 1, all inside the picked
        ' window around 500000,4982950.4. Way 11 lies about half a degree away, outside it. Way 10
        ' repeats node 1 to close itself.
        Dim OsmXml As String =
            "<osm version=""0.6"">" &
            "<node id=""1"" lat=""45.0"" lon=""-123.0""/><node id=""2"" lat=""45.0"" lon=""-122.999""/>" &
            "<node id=""3"" lat=""45.001"" lon=""-122.999""/><node id=""4"" lat=""45.5"" lon=""-122.5""/>" &
            "<node id=""5"" lat=""45.5"" lon=""-122.499""/>" &
            "<way id=""10""><nd ref=""1""/><nd ref=""2""/><nd ref=""3""/><nd ref=""1""/><tag k=""building"" v=""yes""/></way>" &
            "<way id=""11""><nd ref=""4""/><nd ref=""5""/><tag k=""highway"" v=""residential""/></way>" &
            "</osm>"
        Dim SrvObj = StartServer(Nothing, Nothing, PrjTest.TempFile(".osm", OsmXml))
        Try
            HostTest.Answer("499500,4982500", "500500,4983500")
            PrjCmdUtils.OsmGetData()
        Finally
            SrvObj.Stop()
        End Try
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            ' Only the building is in the window: a closed polyline of three vertices, tagged.
            Dim PlnLst = HostTest.ModelSpaceIds().Select(Function(Id) Trn.GetObject(Id, OpenMode.ForRead)).OfType(Of Polyline)().ToList()
            Dim Pln As Polyline = Assert.Single(PlnLst)
            Assert.True(Pln.Closed)
            ' The repeated closing node is not kept as a fourth vertex; it becomes the polyline's
            ' Closed flag.
            Assert.Equal(3, Pln.NumberOfVertices)
            Assert.Equal(500000.0, Pln.GetPoint2dAt(0).X, 1)
            Assert.Equal(4982950.4, Pln.GetPoint2dAt(0).Y, 1)
            ' The way's tags are stored as key/value extended data under DSMW_XDATA.
            Assert.Equal("yes", SupExtEntity.GetExtended(Pln, "DSMW_XDATA")("building"))
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' On failure, the whole text is shown as the assertion message.
    ''' </summary>
    Private Shared Sub AssertStartsWith(Pre As String, Txt As String)
        Assert.True(Txt.StartsWith(Pre), Txt)
    End Sub

End Class
