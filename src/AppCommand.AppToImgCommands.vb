' Exposes the plug-in's drawing commands and one LISP function as shared members of AppCommand.
' Most commands first call AppLicense.SysLicValidate with a level number and return at once when
' it reports False. They then either open a form, which is modal in every case but GeoBorZom, or
' hand the work to a shared utility such as AliCmdUtils, DrwCmdUtils, EntDataCmds, FigCmdUtils or
' ImgCmdUtils. The shared fields PrjTre and FltEdt keep two palette sets alive between calls, so
' each is built once and only shown again on later runs. dsmw_maketin turns point files into a TIN
' and answers T or nil, and GMCUI keeps the partial menu loaded from the application folder.
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.Geometry
Imports IntelliCAD.Colors
Imports IntelliCAD.Runtime
Imports IntelliCAD.Windows
Imports IntelliCAD.Interop
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Collections.Generic


Partial Public Class AppCommand

    ''' <summary>
    ''' Registered for LISP under the name dsmw_maketin, not under the method name. The last three
    ''' arguments are the map name and two corner points. File paths sit from index 1 up to
    ''' Length-5, so index 0 and index Length-4 are never read. The result is T when a TIN was made
    ''' and nil otherwise.
    ''' </summary>
    <LispFunctionAttribute("dsmw_maketin")> _
    Public Shared Function dsmw_makesurface(ByVal ArgBuf As ResultBuffer) As ResultBuffer

        Dim RtnVal As ResultBuffer
        Dim Success As Boolean

        ' Success stays False unless QuickMakeTin runs and succeeds, so every skipped step falls
        ' through to a nil result.
        Success = False

        Dim Files As New List(Of String)
        Dim ArgLis As Array
        Dim MapNam As String
        Dim MapMin As Point3d
        Dim MapMax As Point3d

        ' Arguments are read by position in the flattened array, so callers must keep the trailing
        ' order of name, min point, max point.
        ArgLis = ArgBuf.AsArray

        MapNam = CStr(CType(ArgLis(ArgLis.Length - 3), TypedValue).Value)
        ' Value is converted to Point3d on assignment, so these two arguments must hold points for
        ' the conversion to succeed.
        MapMin = CType(ArgLis(ArgLis.Length - 2), TypedValue).Value
        MapMax = CType(ArgLis(ArgLis.Length - 1), TypedValue).Value

        ' With 8 arguments (indices 0 to 7), the name is at 5 and the corners are at 6 and 7. This
        ' loop then reads indices 1, 2 and 3, and skips index 4.
        For Num As Integer = 1 To ArgLis.Length - 5

            Dim FleNam As String
            FleNam = CStr(CType(ArgLis(Num), TypedValue).Value)
            ' Forward slashes are turned into backslashes before the existence check. A path that
            ' does not exist is dropped without any message, so a bad path only shows up as fewer
            ' points.
            FleNam = FleNam.Replace("/", "\")
            If IO.File.Exists(FleNam) Then Files.Add(FleNam)

        Next Num

        ' When no listed file exists, no points are collected and the function returns nil.
        If Files.Count > 0 Then

            Dim Points As List(Of Point3d)
            Points = Surfaces.QuickCollect(Files)

            ' The extent filter is applied only when both corners are valid. Otherwise every
            ' collected point goes into the TIN.
            If SupExtPoint3d.IsValid(MapMin) AndAlso SupExtPoint3d.IsValid(MapMax) Then

                Dim MapExt As Extents3d
                ' Extents3d grows to enclose each added point, so the corners may arrive in either
                ' order. For example, (10,20,0) and (0,5,0) give a minimum of (0,5,0) and a
                ' maximum of (10,20,0).
                MapExt = New Extents3d
                MapExt.AddPoint(MapMin)
                MapExt.AddPoint(MapMax)

                ' InteriorPts returns a new list that replaces Points, keeping only what lies
                ' within MapExt.
                Points = SupExtPoint3d.InteriorPts(Points, MapExt)

            End If

            ' When the filter leaves no points, QuickMakeTin is not called and the result stays
            ' nil.
            If Points.Count > 0 Then
                Success = Surfaces.QuickMakeTin(Points, MapNam)
            End If

        End If

        If Success Then
            ' T_atom becomes T on the LISP side, so callers can test the result directly with if
            ' or cond.
            RtnVal = New ResultBuffer(New TypedValue(LispDataType.T_atom))
        Else
            RtnVal = New ResultBuffer(New TypedValue(LispDataType.Nil))
        End If

        Return RtnVal

    End Function

    ''' <summary>
    ''' Opens the settings form with no license check, as do the about, help, clear, menu and key
    ''' commands below.
    ''' </summary>
    <CommandMethod("AppSetDia")> _
    Public Shared Sub AppSetDia()

        Dim DiaFrm As New MapSetForm
        Application.ShowModalDialog(DiaFrm)

    End Sub


    <CommandMethod("DwgPrjTre")> _
    Public Shared Sub DwgPrjTre()

        ' A False result from SysLicValidate ends the command before any palette is created or
        ' shown. Commands in this class pass 0, 1, 16 or 64 as the level.
        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ' The palette set is created only while the shared PrjTre field is Nothing. Later calls
        ' reuse the same instance, along with its AppProject control.
        If PrjTre Is Nothing Then

            ' The Guid identifies this palette set to the host, so changing it makes the palette
            ' appear as a different one.
            PrjTre = _
                New PaletteSet("DwgPrjTre", _
                New Guid("256EDE1B-A412-458C-8069-3117C2B152B3"))

            PrjTre.Add("DwgPrjTre", New AppProject)
            PrjTre.MinimumSize = New Size(120, 100)

        End If

        ' Visible is set on every call, so rerunning the command brings back a palette the user
        ' has closed.
        PrjTre.Visible = True

    End Sub

    <CommandMethod("DwgXmlExp")> _
    Public Shared Sub DwgXmlExp()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim ExpFrm As New AppXmlExport

        Application.ShowModalDialog(ExpFrm)

    End Sub

    <CommandMethod("DwgXmlImp")> _
    Public Shared Sub DwgXmlImp()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim ImpFrm As New AppXmlImport

        Application.ShowModalDialog(ImpFrm)

    End Sub

    ''' <summary>
    ''' The command name users type differs from the method name. Only the name in the attribute is
    ''' registered.
    ''' </summary>
    <CommandMethod("AboutTorneTix")> _
    Public Shared Sub AppShoAbo()
        Dim AboFrm As New AppAbout
        Application.ShowModalDialog(AboFrm)
    End Sub

    <CommandMethod("AppShoHlp")> _
 Public Shared Sub AppShoHlp()

        Dim CurEdt As Editor
        CurEdt = SupExtEditor.ActEdt()

        ' The string "@support" is handed to ShowHelp along with the active editor.
        SupExtEditor.ShowHelp(CurEdt, "@support")

    End Sub

    <CommandMethod("GMCLEAR")> _
 Public Shared Sub GMCLEAR()

        Dim CurEdt As Editor
        CurEdt = SupExtEditor.ActEdt()

        ' Passes the active editor to SupExtEditor.DrawClear, which does all the work.
        SupExtEditor.DrawClear(CurEdt)

    End Sub

    ''' <summary>
    ''' Reloads the partial menu from the application folder whenever the copy under the roaming
    ''' root has a different write time. If the menu is not loaded at all, it is simply loaded.
    ''' </summary>
    <CommandMethod("GMCUI")> _
    Public Shared Sub GMCUI()

        Dim RunPth As String
        Dim PmuNam As String
        Dim PmuFle As String
        Dim PmuExt As String
        Dim PmuSrc As String
        Dim PmuDst As String
        Dim SrcDat As Date
        Dim DstDat As Date
        Dim TimDif As System.TimeSpan

        PmuNam = "MapWorks"
        RunPth = My.Application.Info.DirectoryPath & "\"

        ' A host version of 9 or above selects the .cuix extension, and anything lower selects
        ' .cui. Source, roaming copy and load path all share this extension.
        PmuExt = CStr(IIf(SupExtEditor.VersionNum(SupExtEditor.ActEdt()) >= 9, ".cuix", ".cui"))

        PmuSrc = My.Application.Info.DirectoryPath & "\" & _
            PmuNam & PmuExt

        ' The roaming copy is looked for directly under the folder in the ROAMABLEROOTPREFIX
        ' system variable, with the same file name as the source.
        PmuDst = CStr(Application.GetSystemVariable("ROAMABLEROOTPREFIX")) & "\" & _
            PmuNam & PmuExt

        ' The sync step runs only when both files exist. With either one missing, the code goes
        ' straight to the load check.
        If File.Exists(PmuSrc) AndAlso File.Exists(PmuDst) Then

            SrcDat = File.GetLastWriteTime(PmuSrc)
            DstDat = File.GetLastWriteTime(PmuDst)

            TimDif = SrcDat.Subtract(DstDat)

            ' TotalHours is fractional, so any nonzero gap counts. For example, a 30-second
            ' difference gives about 0.0083 hours, which is above 0, so the menu is unloaded. Only
            ' identical write times skip this branch.
            If Math.Abs(TimDif.TotalHours) > 0 Then

                ' The menu is unloaded before its roaming file is deleted. The load check below
                ' then sees it as not loaded and loads it again.
                Application.UnloadPartialMenu(PmuNam)
                File.Delete(PmuDst)

            End If

        End If

        If Application.IsPartialMenuLoaded(PmuNam) = False Then

            ' This path is the same file as PmuSrc, so the menu is always loaded from the
            ' application folder.
            PmuFle = RunPth & PmuNam & PmuExt
            Application.LoadPartialMenu(PmuFle)

        End If

    End Sub

    <CommandMethod("GMGETKEY")> _
    Public Shared Sub GMGETKEY()

        Dim MacAdd As String
        ' The key is the machine's MAC address as returned by GenSystem.GetMacAddress.
        MacAdd = GenSystem.GetMacAddress()

        If GenStrings.IsValid(MacAdd) Then

            ' The key is shown only as the title of the message box.
            MsgBox("Key Copied To Clipboard ... Ready To Paste", _
                   MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, _
                   MacAdd)

        Else

            ' Shown when GenStrings.IsValid rejects the returned address.
            MsgBox("Unable To Obtain Key ... Failed !!!", _
                  MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)

        End If

    End Sub

    <CommandMethod("AliBlkPlc")> _
 Public Shared Sub AliBlkPlc()

        ' The alignment commands that follow check license level 16, except AliSetPrp, which uses
        ' level 0.
        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim PltFrm As New AliBlkPlace
        Application.ShowModalDialog(PltFrm)

    End Sub

    <CommandMethod("AliCnvEnt")> _
 Public Shared Sub AliCntEnt()

        ' The registered command name is AliCnvEnt, while the method is named AliCntEnt.
        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.ConvertEnts()

    End Sub

    <CommandMethod("AliDetRep")> _
Public Shared Sub AliDetRep()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim RepFrm As New AliDetReport
        Application.ShowModalDialog(RepFrm)

    End Sub

    <CommandMethod("AliLabEdg")> _
    Public Shared Sub AliLabEdg()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim StaFrm As New AliLabEdges
        Application.ShowModalDialog(StaFrm)

    End Sub

    <CommandMethod("AliLabOfs")> _
    Public Shared Sub AliLabOfs()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.LabelStaOfs()

    End Sub

    <CommandMethod("AliMakPol")> _
Public Shared Sub AliMakPol()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.CreatePolys()

    End Sub

    <CommandMethod("AliPntAdd")> _
    Public Shared Sub AliPntAdd()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim TblFrm As New AliPntAdd
        Application.ShowModalDialog(TblFrm)

    End Sub

    <CommandMethod("AliPntImp")> _
 Public Shared Sub AliPntImp()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim ImpFrm As New AliPntImport
        Application.ShowModalDialog(ImpFrm)

    End Sub

    <CommandMethod("AliPntInv")> _
Public Shared Sub AliPntInv()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.PointInverse()

    End Sub


    <CommandMethod("AliPntRot")> _
Public Shared Sub AliPntRot()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.RotatePts()

    End Sub


    <CommandMethod("AliSetPrp")> _
Public Shared Sub AliSetPrp()

        ' This alignment command checks level 0, unlike its neighbours, which check 16.
        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        Dim SetFrm As New AliProperties
        Application.ShowModalDialog(SetFrm)

    End Sub


    <CommandMethod("AliSmpFig")> _
Public Shared Sub AliSmpFig()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim ExpFrm As New AliSample
        Application.ShowModalDialog(ExpFrm)

    End Sub

    <CommandMethod("AliSnpPts")> _
    Public Shared Sub AliSnpPts()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.SnapPoints()

    End Sub

    <CommandMethod("AliStaCen")> _
    Public Shared Sub AliStaCen()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        Dim SetFrm As New AliStation
        Application.ShowModalDialog(SetFrm)

    End Sub

    <CommandMethod("AliTagRel")> _
Public Shared Sub AliTagRel()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.TagRelatives()

    End Sub

    <CommandMethod("AliZomSta")> _
    Public Shared Sub AliZomSta()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.ZoomSta()

    End Sub

    ''' <summary>
    ''' The Transparent flag lets SO2 run while another command is active. It calls StaOffTrans with
    ''' 2, and SO3 calls it with 3.
    ''' </summary>
    <CommandMethod("SO2", CommandFlags.Transparent)> _
    Public Shared Sub StaOfs2D()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.StaOffTrans(2)

    End Sub

    <CommandMethod("SO3", CommandFlags.Transparent)> _
 Public Shared Sub StaOfs3D()

        If AppLicense.SysLicValidate(16) = False Then Exit Sub

        AliCmdUtils.StaOffTrans(3)

    End Sub

    <CommandMethod("DrwBufZon")> _
 Public Shared Sub DrwBufZon()

        ' The drawing commands in this group check license level 1.
        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        DrwCmdUtils.BufferZone()

    End Sub

    <CommandMethod("DrwFitLin")> _
    Public Shared Sub DrwFitLin()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        DrwCmdUtils.BestFitLine()

    End Sub

    <CommandMethod("DrwMapGrd")> _
    Public Shared Sub DrwMapGrd()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim GrdFrm As New DrwMapGrid
        Application.ShowModalDialog(GrdFrm)

    End Sub

    <CommandMethod("DrwPlnMid")> _
    Public Shared Sub DrwPlnMid()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        DrwCmdUtils.PolylineMidway()

    End Sub

    <CommandMethod("DrwPrkGeo")> _
     Public Shared Sub DrwPrkGeo()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ' Delegates to DrwParkMod.Parking rather than to DrwCmdUtils.
        DrwParkMod.Parking()

    End Sub


    <CommandMethod("DrwSlpLin")> _
Public Shared Sub DrwSlpLin()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim LinFrm As New DrwSlopeLines
        Application.ShowModalDialog(LinFrm)

    End Sub


    <CommandMethod("DrwThiPol")> _
Public Shared Sub DrwThiPol()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        DrwCmdUtils.ThiessenPolygons()

    End Sub

    <CommandMethod("DrwTxtAlo")> _
    Public Shared Sub DrwTxtAlo()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        DrwTxtAlong.ObjectText()

    End Sub

    <CommandMethod("EntDatBrk")> _
    Public Shared Sub EntDatBrk()

        ' The entity data commands mostly check level 0. EntDatDrw and EntDatFlt check level 1.
        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Break()

    End Sub


    <CommandMethod("EntDatCon")> _
Public Shared Sub EntDatCon()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        Dim ConFrm As New EntDataCont
        Application.ShowModalDialog(ConFrm)

    End Sub


    <CommandMethod("EntDatCpy")> _
Public Shared Sub EntDatCpy()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Copy()

    End Sub


    <CommandMethod("EntDatDel")> _
Public Shared Sub EntDatDel()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Delete()

    End Sub


    <CommandMethod("EntDatDrw")> _
Public Shared Sub EntDatDrw()

        ' Uses level 1, unlike the other entity data commands that open forms.
        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim DrwFrm As New EntDataDraw
        Application.ShowModalDialog(DrwFrm)

    End Sub

    <CommandMethod("EntDatElv")> _
    Public Shared Sub EntDatElv()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Elevate()

    End Sub

    <CommandMethod("EntDatExp")> _
    Public Shared Sub EntDatExp()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Explode()

    End Sub


    <CommandMethod("EntDatFlt")> _
Public Shared Sub EntDatFlt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ' The palette is built and styled only on the first call. Visible is set on every call,
        ' so running the command again shows a palette that the user has closed.
        If FltEdt Is Nothing Then

            FltEdt = New _
            PaletteSet( _
            "EntDatFlt", _
            "EntDatFlt", _
            New Guid("196CBE4C-D1AE-4042-924A-693AC7542B5C"))

            ' Styles are set once on the new palette set: close button, auto-hide button,
            ' properties menu and snapping.
            FltEdt.Style = (PaletteSetStyles.ShowCloseButton _
                                    Or PaletteSetStyles.ShowAutoHideButton _
                                    Or PaletteSetStyles.ShowPropertiesMenu _
                                    Or PaletteSetStyles.Snappable)

            ' The minimum size is 175 by 75, which keeps the floating form from being shrunk below
            ' a usable area.
            FltEdt.MinimumSize = New Size(175, 75)
            FltEdt.Visible = True

            Dim DrwFrm As New EntDataFloat
            FltEdt.Add("EntDatFlt", DrwFrm)

            ' Docking to Fill is set after the form is added, so it resizes with the palette.
            DrwFrm.Dock = DockStyle.Fill

        End If

        FltEdt.Visible = True

    End Sub


    <CommandMethod("EntDatFnd")> _
Public Shared Sub EntDatFnd()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.FindValue()

    End Sub

    <CommandMethod("EntDatMan")> _
Public Shared Sub EntDatMan()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        Dim DrwFrm As New EntDataGrid
        Application.ShowModalDialog(DrwFrm)

    End Sub

    <CommandMethod("EntDatLab")> _
    Public Shared Sub EntDatLab()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        Dim NamFrm As New EntDataLabel
        Application.ShowModalDialog(NamFrm)

    End Sub

    <CommandMethod("EntDatLit")> _
    Public Shared Sub EntDatLit()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        EntDataCmds.Highlight()

    End Sub

    <CommandMethod("EntDatPrp")> _
   Public Shared Sub EntDatPrp()

        If AppLicense.SysLicValidate(0) = False Then Exit Sub

        Dim PrpFrm As New EntDataProp
        Application.ShowModalDialog(PrpFrm)

    End Sub


    ''' <summary>
    ''' FFV is transparent and can run inside another command. It checks level 1 and calls
    ''' FigCmdUtils.Follow.
    ''' </summary>
    <CommandMethod("FFV", CommandFlags.Transparent)> _
    Public Shared Sub FigFolVtx()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Follow()

    End Sub

    <CommandMethod("FigAreSld")> _
   Public Shared Sub FigAreSld()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.AreaSlide()

    End Sub

    <CommandMethod("FigAutCon")> _
    Public Shared Sub FigAutCon()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Connect()

    End Sub

    <CommandMethod("FigBrkOpt")> _
    Public Shared Sub FigBrkOpt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Break()

    End Sub

    <CommandMethod("FigClsOpt")> _
    Public Shared Sub FigClsOpt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Close()

    End Sub

    <CommandMethod("FigChgOrg")> _
    Public Shared Sub FigChgOrg()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Origin()

    End Sub

    <CommandMethod("FigCnvTyp")> _
    Public Shared Sub FigCnvTyp()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Convert()

    End Sub


    <CommandMethod("FigConCnt")> _
 Public Shared Sub FigConCnt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim ComFrm As New FigContentCount
        Application.ShowModalDialog(ComFrm)

    End Sub


    <CommandMethod("FigDelLbl")> _
Public Shared Sub FigDelLbl()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.DeleteLabels()

    End Sub


    <CommandMethod("FigDatOut")> _
 Public Shared Sub FigDatOut()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Output()

    End Sub

    <CommandMethod("FigDetRep")> _
   Public Shared Sub FigDetRep()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim SumFrm As New FigDetReport
        Application.ShowModalDialog(SumFrm)

    End Sub

    <CommandMethod("FigDifCmd")> _
    Public Shared Sub FigDifCmd()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Difference()

    End Sub


    <CommandMethod("FigDrwDay")> _
 Public Shared Sub FigDrwDay()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Daylight()

    End Sub

    <CommandMethod("FigDrwOfs")> _
    Public Shared Sub FigDrwOfs()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Offsets()

    End Sub


    <CommandMethod("FigDrwTrv")> _
Public Shared Sub FigDrwTrv()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Traverse()

    End Sub

    <CommandMethod("FigElvOpt")> _
    Public Shared Sub FigElvOpt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Elevations()

    End Sub

    <CommandMethod("FigExtInf")> _
    Public Shared Sub FigExtInf()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Statistics()

    End Sub

    <CommandMethod("FigGeoAud")> _
    Public Shared Sub FigGeoAud()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Audit()

    End Sub

    <CommandMethod("FigGrdElv")> _
    Public Shared Sub FigGrdElv()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Grade()

    End Sub

    <CommandMethod("FigLabInf")> _
    Public Shared Sub FigLabInf()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ' The command is named FigLabInf but calls FigCmdUtils.Overrules.
        FigCmdUtils.Overrules()

    End Sub

    <CommandMethod("FigLnkOfs")> _
Public Shared Sub FigLnkOfs()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim OfsFrm As New FigLinkOffsets
        Application.ShowModalDialog(OfsFrm)

    End Sub

    <CommandMethod("FigMrkOpt")> _
    Public Shared Sub FigMrkOpt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Mark()

    End Sub


    <CommandMethod("FigPntRep")> _
Public Shared Sub FigPntRep()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.PointReport()

    End Sub

    <CommandMethod("FigPrjSur")> _
    Public Shared Sub FigPrjSur()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Project()

    End Sub


    <CommandMethod("FigRemArc")> _
Public Shared Sub FigRemArc()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.RemoveArcs()

    End Sub


    <CommandMethod("FigResArc")> _
Public Shared Sub FigResArc()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.RestoreArcs()

    End Sub


    <CommandMethod("FigSelCmd")> _
 Public Shared Sub FigSelCmd()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.SelectBy()

    End Sub


    <CommandMethod("FigSegAdj")> _
    Public Shared Sub FigSegAdj()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Segment()

    End Sub

    <CommandMethod("FigSegRev")> _
    Public Shared Sub FigSegRev()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Reverse()

    End Sub

    <CommandMethod("FigSegStr")> _
    Public Shared Sub FigSegStr()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Straighten()

    End Sub

    <CommandMethod("FigSclOpt")> _
    Public Shared Sub FigSclOpt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.Scale()

    End Sub

    <CommandMethod("FigSetClk")> _
Public Shared Sub FigSetClk()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.SetClkWise()

    End Sub

    <CommandMethod("FigSubDiv")> _
Public Shared Sub FigSubDiv()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim SubFrm As New FigSubdivide
        Application.ShowModalDialog(SubFrm)

    End Sub

    <CommandMethod("FigSumRep")> _
    Public Shared Sub FigSumRep()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        Dim SumFrm As New FigSumReport
        Application.ShowModalDialog(SumFrm)

    End Sub

    <CommandMethod("FigVtxCom")> _
    Public Shared Sub FigVtxCom()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexCommit()

    End Sub

    <CommandMethod("FigVtxDel")> _
    Public Shared Sub FigVtxDel()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexDelete()

    End Sub

    <CommandMethod("FigVtxDen")> _
    Public Shared Sub FigVtxDen()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexDensify()

    End Sub

    <CommandMethod("FigVtxEdt")> _
    Public Shared Sub FigVtxEdt()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexEdit()

    End Sub

    <CommandMethod("FigVtxFil")> _
 Public Shared Sub FigVtxFil()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexFillet()

    End Sub

    <CommandMethod("FigVtxIns")> _
Public Shared Sub FigVtxIns()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexInsert()

    End Sub

    <CommandMethod("FigVtxLin")> _
    Public Shared Sub FigVtxLin()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexLinear()

    End Sub

    <CommandMethod("FigSnpPts")> _
  Public Shared Sub FigSnpPts()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexSnap()

    End Sub

    <CommandMethod("FigVtxTag")> _
   Public Shared Sub FigVtxTag()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexTagEdit()

    End Sub

    <CommandMethod("FigVtxWed")> _
 Public Shared Sub FigVtxWed()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        FigCmdUtils.VertexWeed()

    End Sub

    <CommandMethod("GeoBorCol")> _
    Public Shared Sub GeoBorCol()

        ' The bore and strata commands check license level 64.
        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim BorFrm As New GeoBoreColumns
        Application.ShowModalDialog(BorFrm)

    End Sub

    <CommandMethod("GeoBorCyl")> _
    Public Shared Sub GeoBorCyl()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim BorFrm As New GeoBoreCylinders
        Application.ShowModalDialog(BorFrm)

    End Sub

    <CommandMethod("GeoBorEdt")> _
    Public Shared Sub GeoBorEdt()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim EdtFrm As New GeoBoreEditor
        Application.ShowModalDialog(EdtFrm)

    End Sub

    <CommandMethod("GeoBorExp")> _
    Public Shared Sub GeoBorExp()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim ExpFrm As New GeoBoreExport
        Application.ShowModalDialog(ExpFrm)

    End Sub

    <CommandMethod("GeoBorImp")> _
    Public Shared Sub GeoBorImp()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim ImpFrm As New GeoBoreImport
        Application.ShowModalDialog(ImpFrm)

    End Sub

    <CommandMethod("GeoBorPts")> _
    Public Shared Sub GeoBorPts()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim EdtFrm As New GeoBorePoints
        Application.ShowModalDialog(EdtFrm)

    End Sub

    <CommandMethod("GeoBorZom")> _
    Public Shared Sub GeoBorZom()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim ZomFrm As New GeoBoreZoom
        ' The only modeless form in this class. The command returns at once and the zoom form
        ' stays open while the user keeps working in the drawing.
        Application.ShowModelessDialog(ZomFrm)

    End Sub

    <CommandMethod("GeoStrEdt")> _
    Public Shared Sub GeoStrEdt()

        If AppLicense.SysLicValidate(64) = False Then Exit Sub

        Dim EdtFrm As New GeoStrataEditor
        Application.ShowModalDialog(EdtFrm)

    End Sub

    <CommandMethod("ImgChgRes")> _
     Public Shared Sub ImgChgRes()

        ' The image commands check license level 1.
        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ImgCmdUtils.Resolution()

    End Sub

    <CommandMethod("ImgGeoIns")> _
    Public Shared Sub ImgGeoIns()

        If AppLicense.SysLicValidate(1) = False Then Exit Sub

        ' Geo insertion runs only when Project.SystemAssigned reports a drawing system for the
        ' current drawing. Otherwise the user is told and nothing is inserted.
        If Project.SystemAssigned() Then

            ImgCmdUtils.GeoInsert()

        Else

            ' The message is echoed to the active editor's command line with the DS> prefix.
            SupExtEditor.EchoString( _
                SupExtEditor.ActEdt(), _
                "DS> Current Drawing System Not Assigned!", True)

        End If

    End Sub

End Class
