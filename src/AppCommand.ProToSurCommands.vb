' Registers the plug-in's Project, Section and Survey commands with the CAD host, where each
' command method runs the same gate-then-dispatch sequence. First it asks
' AppLicense.SysLicValidate for the product tier the command belongs to (Catalyst, Terrain,
' Freeview or SurveyRoads). Many Project commands, and one lidar command, also check
' Project.SystemAssigned. If the gates pass, the command does one of three things: builds a new
' modal dialog, hands off to a static routine in PrjCmdUtils, SecCmdUtils, SurCmdUtils or
' SurLidarUtils, or shows a palette set held in a shared field of this partial class. Those
' palette fields are filled on first use and then reused, so each palette keeps its control and
' state for the rest of the session.
Imports Teigha.Runtime
Imports IntelliCAD.Geometry
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Windows

Partial Public Class AppCommand

#Region "Project-DWG Commands"

    ' Interpolate a sample an Object
    <CommandMethod("ProIntObj")> Public Shared Sub ProIntObj()
        ' The Catalyst tier gates this command. Only an exact True from the validator lets it go
        ' on; any other result ends the method without doing anything further here.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' A new ProObjects form is built on every run, so nothing in the form instance carries
            ' over between runs. ShowModalDialog keeps the host waiting until the form closes.
            Application.ShowModalDialog(New ProObjects())
        End If
    End Sub

    ' Process Sample Surface
    <CommandMethod("ProSmpSur")> Public Shared Sub ProSmpSur()
        ' This command uses the same Catalyst gate as ProIntObj and runs no drawing-system check
        ' before it opens the sample dialog.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New ProSample())
        End If
    End Sub

#End Region

#Region "Project Commands"

    ' Get an Alternate Entry of a Point
    <CommandMethod("AC", CommandFlags.Transparent)> Public Shared Sub PrjAltEnt()
        ' The Transparent flag lets a user type AC while another command is waiting for a point.
        ' The Terrain tier is checked before anything else.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' Alternate coordinate entry runs only once a drawing system is assigned. Otherwise
            ' the user gets a message at the command line, and nothing is sent to the pending
            ' prompt.
            If Project.SystemAssigned() = True Then
                ' When AC is used transparently, the work inside this call happens inside whatever
                ' command was already prompting.
                PrjCmdUtils.AltCrdEntry()
            Else
                ' The active editor is looked up only in this branch, because the message is the
                ' only thing here that needs it.
                Dim Editor As Editor = SupExtEditor.ActEdt
                ' This same "Current Drawing System Not Assigned" message recurs in every command
                ' below that has the system check, so the wording stays the same everywhere.
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Query Last GPS Position into Coordinate Entry
    <CommandMethod("LGP", CommandFlags.Transparent)> Public Shared Sub PrjGpsPos()
        ' LGP is Transparent so that it can answer a point prompt of a running command with the
        ' last GPS position. It needs the Terrain tier but not an assigned drawing system.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' When AppLstGps is not a valid point, nothing is sent and no message is shown. The
            ' prompt of the calling command just keeps waiting for input.
            If SupExtPoint3d.IsValid(AppSupport.AppLstGps) = True Then
                Dim bComStr As String
                ' This builds the text "X,Y,Z" followed by a carriage return, which submits the
                ' point as if the user had typed it. For example, X=1000.5, Y=2000.25, Z=10 gives
                ' "1000.5,2000.25,10" and then Enter. The conversion uses invariant-culture
                ' formatting.
                bComStr = (AppSupport.AppLstGps.X).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & (AppSupport.AppLstGps.Y).ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & (AppSupport.AppLstGps.Z).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbCr
                ' The text goes to the active editor as typed input. The trailing carriage return
                ' in bComStr is what makes the waiting prompt accept it, so removing that vbCr
                ' would leave the coordinates sitting on the command line.
                SupExtEditor.SendCommand(SupExtEditor.ActEdt, bComStr, False, True, True)
            End If
        End If
    End Sub

    ' Get an Alternate Entry of a Selected Point
    <CommandMethod("PrjAltGrd")> Public Shared Sub PrjAltGrd()
        ' The alternate grid dialog is Terrain-gated like the rest of this region.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' PrjAltGrid is built only when a drawing system is assigned. Without one, the user
            ' gets the standard message instead of the dialog.
            If Project.SystemAssigned() = True Then

                Application.ShowModalDialog(New PrjAltGrid())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Get an Alternate Point
    <CommandMethod("PrjAltUdp")> Public Shared Sub PrjAltUdp()
        ' Alternate point updating needs the Terrain tier and then an assigned drawing system, in
        ' that order. An unlicensed user therefore never sees the system message.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' This non-transparent counterpart of AC hands all the work to
                ' PrjCmdUtils.AltPointUdp. No input from the command line passes through this
                ' method.
                PrjCmdUtils.AltPointUdp()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Add External Section Labels
    <CommandMethod("PrjAltLbl")> Public Shared Sub PrjAltLbl()
        ' External section labelling follows the same two-step gate as the other alternate-system
        ' commands.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' AltLabels is reached only after both checks pass. The method itself passes no
                ' arguments, so anything AltLabels needs has to come from its own prompts or
                ' shared state.
                PrjCmdUtils.AltLabels()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Alternate Point Editor
    <CommandMethod("PrjAltLst")> Public Shared Sub PrjAltLst()
        ' The alternate point list editor is licensed under Terrain.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then

                ' PrjAltList opens modally and only with an assigned drawing system, so its list
                ' is never shown against an unassigned drawing.
                Application.ShowModalDialog(New PrjAltList())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Set Alternate Coordinate System
    <CommandMethod("PrjAltSys")> Public Shared Sub PrjAltSys()
        ' Setting the alternate coordinate system also requires the drawing system to be assigned
        ' first.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then

                ' This is a new PrjAltSysSet instance on each call. The host stays blocked until
                ' the dialog closes.
                Application.ShowModalDialog(New PrjAltSysSet())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Place Point as Block in an Alternate CS
    <CommandMethod("PrjBlkPlc")> Public Shared Sub PrjBlkPlc()
        ' Block placement in an alternate coordinate system is Terrain-gated and then
        ' system-gated.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then

                ' PrjBlkPlace is shown only on the assigned-system path. The else branch below
                ' echoes the standard message instead.
                Application.ShowModalDialog(New PrjBlkPlace())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Convert Datum Coordinates to Lat\Lon
    <CommandMethod("PrjCnvLlc")> Public Shared Sub PrjCnvLlc()
        ' The datum to latitude/longitude conversion checks the license only. It runs whether or
        ' not a drawing system is assigned.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' PrjCnvLatLon is created fresh for each run, so values typed in an earlier run are
            ' not held by this form instance.
            Application.ShowModalDialog(New PrjCnvLatLon())
        End If
    End Sub

    ' Populate the Coordinate Entry box
    <CommandMethod("PrjCrdEnt")> Public Shared Sub PrjCrdEnt()
        ' Coordinate entry needs only the Terrain tier. It is one of the Project commands with no
        ' drawing-system check.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' PrjCoordEntry is shown modally. Unlike AC, this command is not Transparent, so it
            ' cannot be entered during another command's prompt.
            Application.ShowModalDialog(New PrjCoordEntry())
        End If
    End Sub

    ' Create a Point to take a Point and display the Grid values and update CE command line for entry
<CommandMethod("PrjCurTrk")> Public Shared Sub PrjCurTrk()
        ' The cursor-tracking palette is Terrain-gated. Unlike the modal commands, it stays open
        ' after the command ends.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' CurTrk is built only the first time. Later runs skip this block and just show the
            ' existing palette set again, so the same PrjCursorTrack control and its state are
            ' reused.
            If CurTrk Is Nothing Then
                ' The fixed Guid gives this palette set the same identity every time it is
                ' created. The string "PrjCurTrk" names the set.
                CurTrk = New PaletteSet("PrjCurTrk", New Guid("1CE6A13F-A2E3-473F-BEAC-980A4BB56CE6"))
                Dim trkctl As New PrjCursorTrack()
                ' The tracking control is added as the palette's single tab, under the same name
                ' string as the set.
                CurTrk.Add("PrjCurTrk", trkctl)
                ' The palette is kept from shrinking below 250 by 100 pixels.
                CurTrk.MinimumSize = New System.Drawing.Size(250, 100)
            End If
            ' Visibility is set on every run, including reruns. This brings back a palette that
            ' the user closed earlier, because the CurTrk reference still holds it.
            CurTrk.Visible = True
        End If
    End Sub

    ' Harvest existing drawing Coordinate System from Database
    <CommandMethod("PrjDwgHar")> Public Shared Sub PrjDwgHar()
        ' Harvesting the existing drawing coordinate system is gated on the Freeview tier, not
        ' Terrain. It needs no assigned drawing system.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' PrjDwgHarvest opens modally with a fresh instance on each call.
            Application.ShowModalDialog(New PrjDwgHarvest())
        End If
    End Sub

    ' Set the External Drawing Options
    <CommandMethod("PrjExtOpt")> Public Shared Sub PrjExtOpt()
        ' The external drawing options need only the Terrain license check.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' SetExternalDwgs is called with no arguments and without the drawing-system check.
            Call PrjCmdUtils.SetExternalDwgs()
        End If
    End Sub

    ' Assign Current Drawing System
    <CommandMethod("PrjDwgSys")> Public Shared Sub PrjDwgSys()
        ' Assigning the current drawing system has no SystemAssigned check. That keeps it
        ' reachable while the system-gated Project commands still refuse to run.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' PrjDwgSysSet is shown modally. The host waits until the user closes it.
            Application.ShowModalDialog(New PrjDwgSysSet())
        End If
    End Sub

    ' Excel Import Sampler
    <CommandMethod("PrjExlPrc")> Public Shared Sub PrjExlPrc()
        ' The Excel import sampler is Terrain-gated.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' The import dialog opens only with an assigned drawing system. Otherwise the standard
            ' message is echoed.
            If Project.SystemAssigned() = True Then

                Application.ShowModalDialog(New PrjExcelParse())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Find Coordinate System
    <CommandMethod("PrjFndSys")> Public Shared Sub PrjFndSys()
        ' Finding a coordinate system needs only the Terrain license. It works before any system
        ' is assigned.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' PrjFindSystem is a new modal form on each run.
            Application.ShowModalDialog(New PrjFindSystem())
        End If
    End Sub

    ' Conduct a Geographic Coding
    <CommandMethod("PrjGeoCod")> Public Shared Sub PrjGeoCod()
        ' Geographic coding uses the Terrain tier and then the drawing-system check.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GeoCoding is reached only on the assigned-system path and gets no arguments from
                ' this method.
                Call PrjCmdUtils.GeoCoding()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Conduct a Geodetic Inverse
    <CommandMethod("PrjGeoInv")> Public Shared Sub PrjGeoInv()
        ' The geodetic inverse follows the same license-then-system gate.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GeoInverse runs only when a drawing system is assigned. The else branch handles
                ' the unassigned case with a message.
                Call PrjCmdUtils.GeoInverse()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' GNIS Geographic Query
    <CommandMethod("PrjGnsQue")> Public Shared Sub PrjGnsQue()
        ' The GNIS query is Terrain-gated.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then

                ' PrjGnisQuery opens modally, and only when the drawing has an assigned system.
                Application.ShowModalDialog(New PrjGnisQuery())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Google Maps and Earth Commands
    <CommandMethod("PrjGooMap")> Public Shared Sub PrjGooMap()
        ' The map commands need both the Terrain tier and an assigned drawing system.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GooMapCmds does all of the command's work after the gates pass.
                Call PrjCmdUtils.GooMapCmds()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If

    End Sub

    ' GeoMark Commands
    <CommandMethod("PrjMrkCmd")> Public Shared Sub PrjMrkCmd()
        ' The GeoMark commands use the same two gates.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GeoMrkCmds is called without arguments, only on the assigned-system path.
                Call PrjCmdUtils.GeoMrkCmds()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Start the GPS tracking toolbar
<CommandMethod("PrjGpsTrk")> Public Shared Sub PrjGpsTrk()
        ' The GPS tracking palette is Terrain-gated but has no drawing-system check.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            ' As with CurTrk, GpsTrk is built once per session. Later runs reuse the same
            ' PrjGpsTrack control.
            If GpsTrk Is Nothing Then
                ' This palette has its own fixed Guid, separate from the cursor tracker's, so the
                ' two palettes have distinct identities.
                GpsTrk = New PaletteSet("PrjGpsTrk", New Guid("02C4A2DA-CAF9-4DA2-82FC-CD714B2765A5"))
                Dim gpsctl As New PrjGpsTrack()
                GpsTrk.Add("PrjGpsTrk", gpsctl)
                ' The GPS palette's minimum size is 210 by 100 pixels, narrower than the cursor
                ' tracker's 250 by 100.
                GpsTrk.MinimumSize = New System.Drawing.Size(210, 100)
            End If
            ' Setting Visible on every run reopens the palette if it was closed, without building
            ' a new one.
            GpsTrk.Visible = True
        End If
    End Sub

    ' Export data to GTF file
    <CommandMethod("PrjGtfExp")> Public Shared Sub PrjGtfExp()
        ' Export needs the Terrain tier and an assigned drawing system.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GtfsExport is called only after both checks pass.
                Call PrjCmdUtils.GtfsExport()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Import data to GTF file
    <CommandMethod("PrjGtfImp")> Public Shared Sub PrjGtfImp()
        ' Import uses the same gates as the matching export command.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' GtfsImport runs only on the assigned-system path.
                Call PrjCmdUtils.GtfsImport()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Object transformation is Terrain-gated, and it opens its dialog whether or not a drawing
    ''' system is assigned.
    ''' </summary>
    <CommandMethod("PrjObjTrn")> Public Shared Sub PrjObjTrn()
        ' Only the license is checked. There is no SystemAssigned test in this command.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            Application.ShowModalDialog(New PrjObjectTran())
        End If
    End Sub

    ''' <summary>
    ''' Setting the view needs the Terrain tier and an assigned drawing system.
    ''' </summary>
    <CommandMethod("PrjOsmVue")> Public Shared Sub PrjOsmVue()
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' OsmSetView is reached only once a drawing system is assigned.
                Call PrjCmdUtils.OsmSetView()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Import OpenStreetMap Data Files
    <CommandMethod("PrjOsmImp")> Public Shared Sub PrjOsmImp()
        ' Importing OpenStreetMap data uses the same two gates as setting the view.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' OsmGetData is called without arguments after both checks pass.
                Call PrjCmdUtils.OsmGetData()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Slippy Map Tile Commands
    <CommandMethod("PrjSlpTil")> Public Shared Sub PrjSlpTil()
        ' The slippy map tile commands are Terrain-gated and system-gated.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then
            If Project.SystemAssigned() = True Then
                ' SlippyTiles does all the work. Without an assigned system, the else branch
                ' echoes the standard message instead.
                Call PrjCmdUtils.SlippyTiles()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' LandXML File Import and Options
    <CommandMethod("PrjXmlFil")> Public Shared Sub PrjXmlFil()
        ' LandXML file handling needs only the Terrain license.
        If AppLicense.SysLicValidate(AppLicense.Terrain) = True Then

            ' PrjLandXmlFile is a new modal form on each run, with no drawing-system check before
            ' it.
            Application.ShowModalDialog(New PrjLandXmlFile())
        End If
    End Sub


#End Region


#Region "Section Commands"

    ' Create section Connect
    <CommandMethod("SecConPts")> Public Shared Sub SecConPts()
        ' Every command in the Section region is gated on the Catalyst tier. None of them runs the
        ' drawing-system check.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' SecConnect opens modally, built fresh on each call.
            Application.ShowModalDialog(New SecConnect())
        End If
    End Sub

    ' Insert MultiView Section
    <CommandMethod("SecInsMul")> Public Shared Sub SecInsMul()
        ' Inserting a multiview section uses the Catalyst gate.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New SecInsert())
        End If
    End Sub

    ' Generate Sections into 3D Blocks
    <CommandMethod("SecGenVue")> Public Shared Sub SecGenVue()
        ' Generating sections into 3D blocks uses the Catalyst gate.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New SecGenerate())
        End If
    End Sub

    ' Export Sections to HEC-RAS
    <CommandMethod("SecHecExp")> Public Shared Sub SecHecExp()
        ' HEC-RAS export is Catalyst-gated and runs without a dialog created here.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' SecCmdUtils.HecRasExport does all of the export work.
            Call SecCmdUtils.HecRasExport()
        End If
    End Sub

    ' Import Sections from HEC-RAS
    <CommandMethod("SecHecImp")> Public Shared Sub SecHecImp()
        ' HEC-RAS import is the counterpart of the export above, under the same gate.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Call SecCmdUtils.HecRasImport()
        End If
    End Sub

    ' Interpolate a sample an Object
    <CommandMethod("SecIntObj")> Public Shared Sub SecIntObj()
        ' This command has the same comment as ProIntObj, but it opens SecSampleObjects and not
        ' ProObjects.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' SecSampleObjects is built fresh for each run.
            Application.ShowModalDialog(New SecSampleObjects())
        End If
    End Sub

    ''' <summary>
    ''' The polyline properties command is Catalyst-gated.
    ''' </summary>
    <CommandMethod("SecPlnPrp")> Public Shared Sub SecPlnPrp()
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' PolyProperties is called with no arguments from this method.
            Call SecCmdUtils.PolyProperties()
        End If
    End Sub

    ' Review Clip Polyline
    <CommandMethod("SecQuiRev")> Public Shared Sub SecQuiRev()
        ' This command has a second gate after the license: the CAD engine has to report AutoCAD
        ' as its product type.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then
            ' On any other product type, the dialog is never built and the message below is shown
            ' instead.
            If SupExtEditor.ProductType(SupExtEditor.ActEdt) = SupExtEditor.ProductEnum.AutoCAD Then

                ' SecReview is shown only on the AutoCAD path.
                Application.ShowModalDialog(New SecReview())
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                ' This message differs from the drawing-system message used elsewhere, so a user
                ' can tell an engine limitation from a missing system assignment.
                SupExtEditor.EchoString(Editor, "DS> CAD Engine does not support this command !!!", True)
            End If
        End If
    End Sub

    ' Sample Section Views a Surface in a Quick Extend Mode
    <CommandMethod("SecSmpExt")> Public Shared Sub SecSmpExt()
        ' Quick-extend sampling needs the Catalyst tier.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' SampleExtend runs directly, with no dialog created here.
            Call SecCmdUtils.SampleExtend()
        End If
    End Sub

    ' Sample Section Views a Surface Export Command
    <CommandMethod("SecSmpExp")> Public Shared Sub SecSmpExp()
        ' Sample export uses the same Catalyst gate.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' SampleExport is the only action taken after the license check.
            Call SecCmdUtils.SampleExport()
        End If
    End Sub

    ' Sample Section Views a Lidar
    <CommandMethod("SecSmpLid")> Public Shared Sub SecSmpLid()
        ' Lidar sampling for section views is Catalyst-gated.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New SecSampleLidar())
        End If
    End Sub

    ' Sample Section Views Lines
    <CommandMethod("SecSmpLin")> Public Shared Sub SecSmpLin()
        ' Line sampling for section views is Catalyst-gated.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New SecSampleLines())
        End If
    End Sub

    ' Sample Section Views a Surface
    <CommandMethod("SecSmpSur")> Public Shared Sub SecSmpSur()
        ' Surface sampling for section views is Catalyst-gated.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            Application.ShowModalDialog(New SecSampleSurface())
        End If
    End Sub

    ' Cross Sections Select View
    <CommandMethod("SecVueSel")> Public Shared Sub SecVueSel()
        ' The section view selector is a palette, so it stays open after the command ends.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then
            ' SelVue is created once. Later runs reuse the same SecViewSelect control.
            If SelVue Is Nothing Then
                ' The palette set gets its own fixed Guid and the name "SecVueSel".
                SelVue = New PaletteSet("SecVueSel", New Guid("6B94FC73-5E7F-46B4-9F99-32EFB38F7BD6"))
                ' SecViewSelect is built only on the first run, inside this block.
                Dim secsel As New SecViewSelect
                SelVue.Add("SelVueSel", secsel)
                ' The minimum size is 310 by 120 pixels, the widest of the palettes in this class.
                SelVue.MinimumSize = New System.Drawing.Size(310, 120)
            End If
            ' Visible is set on every call, so a closed selector is shown again on the next run.
            SelVue.Visible = True
        End If
    End Sub

    ' Resize Selected View
    <CommandMethod("SecVueSiz")> Public Shared Sub SecVueSiz()
        ' View resizing is Catalyst-gated.
        If AppLicense.SysLicValidate(AppLicense.Catalyst) = True Then

            ' ViewResize gets no arguments from this method.
            Call SecCmdUtils.ViewResize()
        End If
    End Sub

#End Region

#Region "Survey Commands"

    ' Convert a Section to Plan for determining the Cut and Fill
    <CommandMethod("SurCnvSec")> Public Shared Sub SurCnvSec()
        ' Survey commands are mostly gated on the SurveyRoads tier. The exceptions below use
        ' Freeview.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' SectToPlan is called directly once the SurveyRoads check passes.
            Call SurCmdUtils.SectToPlan()
        End If
    End Sub

    ' Color Range
    <CommandMethod("SurColRng")> Public Shared Sub SurColRng()
        ' The color range dialog is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurColorRange())
        End If
    End Sub

    ' Generate Contours
    <CommandMethod("SurConGen")> Public Shared Sub SurConGen()
        ' Contour generation is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurContour())
        End If
    End Sub

    ' Contour Annotate
    <CommandMethod("SurConLab")> Public Shared Sub SurConLab()
        ' Contour annotation is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' ContourLabels is called with no arguments from this method.
            Call SurCmdUtils.ContourLabels()
        End If
    End Sub

    ' Data Report
    <CommandMethod("SurDatRep")> Public Shared Sub SurDatRep()
        ' The data report dialog is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurDataReport())
        End If
    End Sub

    ' Display Block File
    <CommandMethod("SurDisBlk")> Public Shared Sub SurDisBlk()
        ' Displaying a block file is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurDisplayBlock())
        End If
    End Sub

    ' Draw Boundary
    <CommandMethod("SurDrwBnd")> Public Shared Sub SurDrwBnd()
        ' Drawing a boundary needs only the Freeview tier, unlike most Survey commands.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' DrawBoundary runs directly, without a dialog built here.
            Call SurCmdUtils.DrawBoundary()
        End If
    End Sub

    ' Drape Objects
    <CommandMethod("SurDrpObj")> Public Shared Sub SurDrpObj()
        ' Draping objects is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurDrape())
        End If
    End Sub

    ' Export Points in Plain Ascii File
    <CommandMethod("SurExpPts")> Public Shared Sub SurExpPts()
        ' Plain ASCII point export is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' ExportPts does all of the export work.
            Call SurCmdUtils.ExportPts()
        End If
    End Sub

    ' Face Insert Commands
    <CommandMethod("SurFacCmd")> Public Shared Sub SurFacCmd()
        ' The face insert commands are SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' FaceCmds is called with no arguments.
            Call SurCmdUtils.FaceCmds()
        End If
    End Sub

    ' Converts data file 
    <CommandMethod("SurFilCvt")> Public Shared Sub SurFilCvt()
        ' Data file conversion is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurConvert())
        End If
    End Sub

    ' Export Surface Data Points
    <CommandMethod("SurFilExp")> Public Shared Sub SurFilExp()
        ' Exporting surface data points is gated on Freeview, not SurveyRoads.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' SurFileExport is a new modal form on each call.
            Application.ShowModalDialog(New SurFileExport())
        End If
    End Sub

    ' Import a data file
    <CommandMethod("SurFilImp")> Public Shared Sub SurFilImp()
        ' Data file import is gated on Freeview as well.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' Import runs directly, without a dialog created here.
            Call SurCmdUtils.Import()
        End If
    End Sub

    ' Survey File Review
    <CommandMethod("SurFilRev")> Public Shared Sub SurFilRev()
        ' Survey file review is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurReview())
        End If
    End Sub

    ' Grid Data Editor
    <CommandMethod("SurGrdEdt")> Public Shared Sub SurGrdEdt()
        ' The grid data editor is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurGridEdit())
        End If
    End Sub

    ' Make a Grid File
    <CommandMethod("SurGrdMak")> Public Shared Sub SurGrdMak()
        ' Making a grid file is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurGridCreate())
        End If
    End Sub

    ' Calculate Gradelines
    <CommandMethod("SurGrdPth")> Public Shared Sub SurGrdPth()
        ' Gradeline calculation is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurGradePath())
        End If
    End Sub

    ' Grid to Surface Reconstruction
    <CommandMethod("SurGrdRec")> Public Shared Sub SurGrdRec()
        ' Grid to surface reconstruction is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurGridRecon())
        End If
    End Sub

    ' Superimpose Gradeline Vectors
    <CommandMethod("SurGrdVec")> Public Shared Sub SurGrdVec()
        ' Superimposing gradeline vectors is SurveyRoads-gated.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            Application.ShowModalDialog(New SurGradeVecs())
        End If
    End Sub

    ' Lidar File Combine
    <CommandMethod("SurLidCom")> Public Shared Sub SurLidCom()
        ' The lidar commands from here on hand their work to SurLidarUtils after a SurveyRoads
        ' check.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' CombineFiles is called with no arguments from this method.
            Call SurLidarUtils.CombineFiles()
        End If
    End Sub

    ' Lidar Convert
    <CommandMethod("SurLidCnv")> Public Shared Sub SurLidCnv()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' ConvertFiles runs directly, without a dialog created here.
            Call SurLidarUtils.ConvertFiles()
        End If
    End Sub

    ' Lidar Color by Image
    <CommandMethod("SurLidCol")> Public Shared Sub SurLidCol()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' ColorByImage runs directly after the license check.
            Call SurLidarUtils.ColorByImage()
        End If
    End Sub

    ' Lidar Crop Boundary
    <CommandMethod("SurLidCrp")> Public Shared Sub SurLidCrp()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' CropBoundary runs directly after the license check.
            Call SurLidarUtils.CropBoundary()
        End If
    End Sub

    ' Manage a Zagi Lidar File
    <CommandMethod("SurLidEdt")> Public Shared Sub SurLidEdt()
        ' The lidar editor is a persistent palette, not a modal dialog.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' CurLidEdt is built only once. Later runs reuse the same SurLidarEdit control.
            If CurLidEdt Is Nothing Then
                ' The lidar editor palette has its own fixed Guid and the name "SurLidEdt".
                CurLidEdt = New PaletteSet("SurLidEdt", New Guid("A515518E-6847-4603-9422-6DA10870940E"))
                Dim lidctl As New SurLidarEdit()
                CurLidEdt.Add("SurLidEdt", lidctl)
                ' This palette is taller than it is wide, with a minimum of 200 by 250 pixels,
                ' unlike the other palettes here.
                CurLidEdt.MinimumSize = New System.Drawing.Size(200, 250)
            End If
            ' Setting Visible on every run reopens the editor if the user closed it.
            CurLidEdt.Visible = True
        End If
    End Sub

    ' Lidar Extract Opts
    <CommandMethod("SurLidExt")> Public Shared Sub SurLidExt()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' ExtractOpts runs directly after the license check.
            Call SurLidarUtils.ExtractOpts()
        End If
    End Sub

    ' Lidar Ground Classification
    <CommandMethod("SurLidGnd")> Public Shared Sub SurLidGnd()
        ' Ground classification is the only lidar command that also requires an assigned drawing
        ' system.
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            If Project.SystemAssigned() = True Then
                ' ClassGround runs only after both checks pass. Otherwise the standard system
                ' message is echoed.
                Call SurLidarUtils.ClassGround()
            Else
                Dim Editor As Editor = SupExtEditor.ActEdt
                SupExtEditor.EchoString(Editor, "DS> Current Drawing System Not Assigned!", True)
            End If
        End If
    End Sub

    ' Lidar List Report
    <CommandMethod("SurLidLst")> Public Shared Sub SurLidLst()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' ListReport runs directly after the license check.
            Call SurLidarUtils.ListReport()
        End If
    End Sub

    ' Lidar Making Options
    <CommandMethod("SurLidMak")> Public Shared Sub SurLidMak()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' DrawingMake runs directly after the license check.
            Call SurLidarUtils.DrawingMake()
        End If
    End Sub

    ' Lidar Building Pads
    <CommandMethod("SurLidPad")> Public Shared Sub SurLidPad()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' BuildingPads runs directly after the license check.
            Call SurLidarUtils.BuildingPads()
        End If
    End Sub

    ' Lidar Plot Points
    <CommandMethod("SurLidPlt")> Public Shared Sub SurLidPlt()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' PlotPoints runs directly after the license check.
            Call SurLidarUtils.PlotPoints()
        End If
    End Sub

    ' Project Lidar to Datum
    <CommandMethod("SurLidPrj")> Public Shared Sub SurLidPrj()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' ProjectTo runs without the drawing-system check, even though the command projects to
            ' a datum.
            Call SurLidarUtils.ProjectTo()
        End If
    End Sub

    ' Lidar Rotate
    <CommandMethod("SurLidRot")> Public Shared Sub SurLidRot()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' Rotate is called with no arguments from this method.
            Call SurLidarUtils.Rotate()
        End If
    End Sub

    ' Scale Lidar by Single Factor
    <CommandMethod("SurLidScl")> Public Shared Sub SurLidScl()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' Scale runs directly, with no factor passed from here.
            Call SurLidarUtils.Scale()
        End If
    End Sub

    ' Lidar Split Large Lidar Input File into Sub-Files
    <CommandMethod("SurLidSpl")> Public Shared Sub SurLidSpl()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' SplitFile runs directly after the license check.
            Call SurLidarUtils.SplitFile()
        End If
    End Sub

    ' Draw Lidar Tiles in Drawing
    <CommandMethod("SurLidTil")> Public Shared Sub SurLidTil()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then
            ' DrawTiles runs directly after the license check.
            Call SurLidarUtils.DrawTiles()
        End If
    End Sub

    ' Lidar Batch File Processing
    <CommandMethod("SurManDia")> Public Shared Sub SurManDia()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurManager opens modally, built fresh on each call.
            Application.ShowModalDialog(New SurManager())
        End If
    End Sub

    ' Edit Point Layer or Description
    <CommandMethod("SurMasPts")> Public Shared Sub SurMasPts()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurMassPoints opens modally, built fresh on each call.
            Application.ShowModalDialog(New SurMassPoints())
        End If
    End Sub

    ' Multiple Process
    <CommandMethod("SurMulPrc")> Public Shared Sub SurMulPrc()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurMultiProc opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurMultiProc())
        End If
    End Sub

    ' Pad Designer
    <CommandMethod("SurPadDes")> Public Shared Sub SurPadDes()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurPadDesign opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurPadDesign())
        End If
    End Sub

    ' Find Spill Point
    <CommandMethod("SurPndSpl")> Public Shared Sub SurPndSpl()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SpillPoint is called directly, without a dialog built here.
            Call SurCmdUtils.SpillPoint()
        End If
    End Sub

    ' Interactive Point Editor
    <CommandMethod("SurPntEdt")> Public Shared Sub SurPntEdt()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' PointEdit is called directly, without a dialog built here.
            Call SurCmdUtils.PointEdit()
        End If
    End Sub

    ' Plot All Processor
    <CommandMethod("SurPltAll")> Public Shared Sub SurPltAll()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurPlotAll opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurPlotAll())
        End If
    End Sub

    ' Quick Make a Surface File
    <CommandMethod("SurQuiMak")> Public Shared Sub SurQuiMak()
        ' Quick surface making is gated on Freeview, not SurveyRoads.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' QuickMake does all the work, with no arguments passed.
            Call SurCmdUtils.QuickMake()
        End If
    End Sub

    ' Shape Data Reader
    <CommandMethod("SurShpRed")> Public Shared Sub SurShpRed()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurShapeRead opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurShapeRead())
        End If
    End Sub

    ' Create a Solid Based on a Surface
    <CommandMethod("SurSolMak")> Public Shared Sub SurSolMak()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurMakeSolid opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurMakeSolid())
        End If
    End Sub

    ' Split Solid
    <CommandMethod("SurSolSpl")> Public Shared Sub SurSolSpl()
        ' Splitting a solid is gated on Freeview, the same tier as QuickMake.
        If AppLicense.SysLicValidate(AppLicense.Freeview) = True Then

            ' SplitSolid runs directly after the Freeview check.
            Call SurCmdUtils.SplitSolid()
        End If
    End Sub

    ' Spot Annotation
    <CommandMethod("SurSptAnn")> Public Shared Sub SurSptAnn()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurSpotAnno opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurSpotAnno())
        End If
    End Sub

    ' Tag Boundary
    <CommandMethod("SurTagBnd")> Public Shared Sub SurTagBnd()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' Boundary tagging and breakline tagging share TagFigures. Only the code string
            ' differs: "BND" here and "BRK" in SurTagBrk.
            Call SurCmdUtils.TagFigures("BND")
        End If
    End Sub

    ' Tag Breaklines
    <CommandMethod("SurTagBrk")> Public Shared Sub SurTagBrk()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' This is the same routine as SurTagBnd, with the "BRK" code.
            Call SurCmdUtils.TagFigures("BRK")
        End If
    End Sub

    ' Create TIN
    <CommandMethod("SurTinMak")> Public Shared Sub SurTinMak()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurTinCreate opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurTinCreate())
        End If
    End Sub

    ' Convert TIN to Grid
    <CommandMethod("SurTinGrd")> Public Shared Sub SurTinGrd()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' TinToGrid is called directly after the license check.
            Call SurCmdUtils.TinToGrid()
        End If
    End Sub

    ' Tin Surface Reconstruction
    <CommandMethod("SurTinRec")> Public Shared Sub SurTinRec()
        If AppLicense.SysLicValidate(AppLicense.SurveyRoads) = True Then

            ' SurTinRecon opens modally after the SurveyRoads check.
            Application.ShowModalDialog(New SurTinRecon())
        End If
    End Sub

#End Region

End Class
