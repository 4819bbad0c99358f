' Registers host command names for the image, labelling, parcel, pipe, point, contour and profile
' tools as shared entry points of AppCommand. Each one hands off to a worker routine, a modal
' dialog or a dockable palette. Every command except ImgPltRas first calls
' AppLicense.SysLicValidate with a fixed number and returns at once when it gives False. Commands
' in the same group pass the same number. Four image commands also stop unless
' Project.SystemAssigned is True. Two palette sets, LnkIns and ThuRev, are built only on first
' use, and the HPP toggle flips shared AppSupport state.
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IO = System.IO

Partial Public Class AppCommand

    ''' <summary>
    ''' Both gates must pass before ImgCmdUtils.GpsUpdate runs. The license check comes first, then
    ''' the drawing-system check, and either failure ends the command before any work.
    ''' </summary>
    <CommandMethod("ImgGpsUpd")> Public Shared Sub ImgGpsUpd()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If Project.SystemAssigned = False Then
            ' The same message and early exit appear in ImgSymPlc, ImgTmsTil and ImgWmsGet, so a
            ' change to this rule should be made in all four places.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            ' Without this exit, GpsUpdate would run even though no drawing system is assigned.
            Exit Sub
        End If
        Call ImgCmdUtils.GpsUpdate()
    End Sub

    ''' <summary>
    ''' The palette set is created only while LnkIns is Nothing, so repeated runs reuse one instance
    ''' and its contents instead of stacking new palettes. There is no drawing-system check here,
    ''' unlike ImgGpsUpd.
    ''' </summary>
    <CommandMethod("ImgLnkIns")> Public Shared Sub ImgLnkIns()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If LnkIns Is Nothing Then
            'Add Activation
            LnkIns = New IntelliCAD.Windows.PaletteSet("ImgLnkIns", New Guid("DC9210A5-BF76-4053-9A8D-D5D906111573"))
            ' One ImgLinkInspect control is made per palette set, and because creation is guarded
            ' above, it lives as long as LnkIns does.
            Dim ImgLnkIns As New ImgLinkInspect
            ' The control is added under the same string that names the palette set.
            LnkIns.Add("ImgLnkIns", ImgLnkIns)
            ' This keeps the palette from being shrunk below 100 by 100. ImgThmRev uses 120 by
            ' 100.
            LnkIns.MinimumSize = New Size(100, 100)
        End If

        ' This runs on every call, not only after creation, so running the command again also
        ' brings back a palette the user has hidden.
        LnkIns.Visible = True
    End Sub

    ''' <summary>
    ''' Only echoes an unsupported-command message. There is no license check and nothing else
    ''' happens, so the command name stays registered but does no work.
    ''' </summary>
    <CommandMethod("ImgPltRas")> Public Shared Sub ImgPltRas()
        'Manage It
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> CAD Engine does not support this command !!!", True)
    End Sub

    ''' <summary>
    ''' ShowModalDialog blocks until ImgSymbols closes, so the command ends only after the user has
    ''' finished with the dialog.
    ''' </summary>
    <CommandMethod("ImgSymPlc")> Public Shared Sub ImgSymPlc()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If Project.SystemAssigned = False Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            Exit Sub
        End If
        ' The dialog is created fresh on each run, so it starts from whatever state its
        ' constructor sets rather than from the last session.
        Application.ShowModalDialog(New ImgSymbols)
    End Sub

    ''' <summary>
    ''' This follows the same lazy pattern as ImgLnkIns, with its own field ThuRev and its own Guid.
    ''' Each palette set keeps a distinct fixed Guid so the host can tell them apart.
    ''' </summary>
    <CommandMethod("ImgThmRev")> Public Shared Sub ImgThmRev()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If ThuRev Is Nothing Then
            'Add Activation
            ThuRev = New IntelliCAD.Windows.PaletteSet("ImgThmRev", New Guid("FF118473-BAC8-425C-ADCC-B3FE4E71319E"))
            ' The ImgThumbReview control is created only alongside the palette set, so it is never
            ' replaced while ThuRev exists.
            Dim ImgThmRev As New ImgThumbReview
            ThuRev.Add("ImgThmRev", ImgThmRev)
            ' The minimum width is slightly larger than the link palette's: 120 by 100 instead of
            ' 100 by 100.
            ThuRev.MinimumSize = New Size(120, 100)
        End If

        ' Setting Visible on every call reopens the review palette even when it already exists.
        ThuRev.Visible = True
    End Sub

    ''' <summary>
    ''' This is gated like ImgSymPlc: license number 1 first, then an assigned drawing system, and
    ''' only then the ImgTmsTiles dialog.
    ''' </summary>
    <CommandMethod("ImgTmsTil")> Public Shared Sub ImgTmsTil()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If Project.SystemAssigned = False Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            Exit Sub
        End If
        Application.ShowModalDialog(New ImgTmsTiles)
    End Sub

    ''' <summary>
    ''' Unlike ImgGpsUpd, ImgSymPlc, ImgTmsTil and ImgWmsGet, this command skips the drawing-system
    ''' check and goes straight to ImgCmdUtils.WorldCommand after the license test.
    ''' </summary>
    <CommandMethod("ImgWldCmd")> Public Shared Sub ImgWldCmd()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Call ImgCmdUtils.WorldCommand()
    End Sub

    ''' <summary>
    ''' Because the license is checked first, an unlicensed user never sees the drawing-system
    ''' message. ImgWmsBuild opens only when both checks pass.
    ''' </summary>
    <CommandMethod("ImgWmsGet")> Public Shared Sub ImgWmsGet()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        If Project.SystemAssigned = False Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
            Exit Sub
        End If
        Application.ShowModalDialog(New ImgWmsBuild)
    End Sub

    ''' <summary>
    ''' Labelling commands pass 0 to the license check, where the image commands pass 1. Each
    ''' forwards to a MapLabels routine with no drawing-system test.
    ''' </summary>
    <CommandMethod("LabCrdPnt")> Public Shared Sub LabCrdPnt()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.CoordBlock()
    End Sub

    ''' <summary>
    ''' LeaderTools serves two commands. This one passes "LC1" and LabSegLea passes "LS1", so that
    ''' literal is the only thing separating them and must match what LeaderTools accepts.
    ''' </summary>
    <CommandMethod("LabCrdLea")> Public Shared Sub LabCrdLea()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.LeaderTools("LC1")
    End Sub

    ''' <summary>
    ''' CrvLabOne and CrvLabPik below are separate MapLabels routines, not one routine with a flag.
    ''' </summary>
    <CommandMethod("LabCrvOne")> Public Shared Sub LabCrvOne()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.CrvLabOne()
    End Sub

    <CommandMethod("LabCrvPik")> Public Shared Sub LabCrvPik()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.CrvLabPik()
    End Sub

    ''' <summary>
    ''' LineCurveTable is shared with LabLinTbl. The "C" here and the "L" there are the only
    ''' difference between the two commands, so changing either literal changes what the command
    ''' produces.
    ''' </summary>
    <CommandMethod("LabCrvTbl")> Public Shared Sub LabCrvTbl()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.LineCurveTable("C")
    End Sub

    ''' <summary>
    ''' DirDisOne and DirDisTwo are separate routines, unlike the flag-driven LeaderTools and
    ''' LineCurveTable.
    ''' </summary>
    <CommandMethod("LabDirOne")> Public Shared Sub LabDirOne()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.DirDisOne()
    End Sub

    <CommandMethod("LabDirTwo")> Public Shared Sub LabDirTwo()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.DirDisTwo()
    End Sub

    ''' <summary>
    ''' DimFigureDist and DimPerpOffsets, used by LabPerOfs, are both called with no arguments after
    ''' the license check.
    ''' </summary>
    <CommandMethod("LabFigDim")> Public Shared Sub LabFigDim()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.DimFigureDist()
    End Sub

    <CommandMethod("LabLinObj")> Public Shared Sub LabLinObj()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.Objects()
    End Sub

    ''' <summary>
    ''' This is the "L" caller of LineCurveTable, paired with the "C" call in LabCrvTbl.
    ''' </summary>
    <CommandMethod("LabLinTbl")> Public Shared Sub LabLinTbl()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.LineCurveTable("L")
    End Sub

    <CommandMethod("LabPerOfs")> Public Shared Sub LabPerOfs()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        MapLabels.DimPerpOffsets()
    End Sub

    <CommandMethod("LabPlnPrm")> Public Shared Sub LabPlnPrm()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.PlnLabAdd()
    End Sub

    ''' <summary>
    ''' This is the second caller of LeaderTools, passing "LS1" where LabCrdLea passes "LC1".
    ''' </summary>
    <CommandMethod("LabSegLea")> Public Shared Sub LabSegLea()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.LeaderTools("LS1")
    End Sub

    ''' <summary>
    ''' This is the last labelling command, and it shares license number 0 like the rest of the
    ''' group.
    ''' </summary>
    <CommandMethod("LabSlpPrm")> Public Shared Sub LabSlpPrm()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call MapLabels.SlopeLabel()
    End Sub

    ''' <summary>
    ''' Parcel commands pass 2 to the license check and do not test for an assigned drawing system.
    ''' </summary>
    <CommandMethod("ParBrkAll")> Public Shared Sub ParBrkAll()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Call ParCmdUtils.BreakAll()
    End Sub

    <CommandMethod("ParCnvObj")> Public Shared Sub ParCnvObj()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Call ParCmdUtils.Convert()
    End Sub

    ''' <summary>
    ''' DeedEntry runs directly, with no dialog opened here, so any input it needs is gathered
    ''' inside ParCmdUtils.
    ''' </summary>
    <CommandMethod("ParDedInp")> Public Shared Sub ParDedInp()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Call ParCmdUtils.DeedEntry()
    End Sub

    ''' <summary>
    ''' Shows the detail report only when at least one parcel exists and otherwise shows a message
    ''' box. ParSumRep repeats the same gate for the summary report.
    ''' </summary>
    <CommandMethod("ParDetRep")> Public Shared Sub ParDetRep()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Dim HasPrc As Boolean = False
        ' The parcel count is read inside a transaction on the active database. That transaction
        ' is committed and disposed before any dialog opens, so the report dialog never runs
        ' inside it.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Because the test is Count > 0, an empty list gives False and one parcel is enough to
            ' open the report.
            HasPrc = Parcels.List.Count > 0
            ' Committing after a read-only use ends the transaction normally instead of leaving
            ' Dispose to abort it.
            ActTrn.Commit()
        End Using
        ' HasPrc keeps the result after the Using block ends, which is why it is declared outside
        ' the block.
        If HasPrc = True Then
            Application.ShowModalDialog(New ParDetReport)
        Else
            ' The exclamation message box is modal. No dialog is created in this branch, so the
            ' command simply ends once it is dismissed.
            MsgBox("No Parcels Defined", MsgBoxStyle.Exclamation, "MapWorks")
        End If
    End Sub

    <CommandMethod("ParDrwSet")> Public Shared Sub ParDrwSet()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Call ParCmdUtils.SetbackOffsets()
    End Sub

    ''' <summary>
    ''' ParManager opens with no parcel-count check, unlike the two report commands.
    ''' </summary>
    <CommandMethod("ParManDia")> Public Shared Sub ParManDia()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ParManager)
    End Sub

    <CommandMethod("ParRedTxt")> Public Shared Sub ParRedTxt()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ParLegReader)
    End Sub

    ''' <summary>
    ''' ParShpRed and ParShpWrt below each open their own dialog class for reading and for writing.
    ''' </summary>
    <CommandMethod("ParShpRed")> Public Shared Sub ParShpRed()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ParShapeRead)
    End Sub

    <CommandMethod("ParShpWrt")> Public Shared Sub ParShpWrt()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ParShapeWrite)
    End Sub

    ''' <summary>
    ''' This uses the same transaction-wrapped count as ParDetRep. Keep both in step if the rule for
    ''' when reports may open changes.
    ''' </summary>
    <CommandMethod("ParSumRep")> Public Shared Sub ParSumRep()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Dim HasPrc As Boolean = False
        ' As in ParDetRep, the transaction is finished before ParSumReport is shown, so the dialog
        ' starts with no transaction open.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            HasPrc = Parcels.List.Count > 0
            ActTrn.Commit()
        End Using
        If HasPrc = True Then
            Application.ShowModalDialog(New ParSumReport)
        Else
            ' This is the same exclamation message box as the detail report when the parcel list
            ' is empty.
            MsgBox("No Parcels Defined", MsgBoxStyle.Exclamation, "MapWorks")
        End If
    End Sub

    ''' <summary>
    ''' ParWrtDes opens ParLegWriter, the write-side counterpart of ParLegReader used by ParRedTxt.
    ''' </summary>
    <CommandMethod("ParWrtDes")> Public Shared Sub ParWrtDes()
        'Launch method
        If AppLicense.SysLicValidate(2) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ParLegWriter)
    End Sub

    ''' <summary>
    ''' Pipe commands share license number 0 with the labelling commands, so both groups pass or
    ''' fail the check together.
    ''' </summary>
    <CommandMethod("PipConFea")> Public Shared Sub PipConFea()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call PipCmdUtils.Connect()
    End Sub

    <CommandMethod("PipDrwSol")> Public Shared Sub PipDrwSol()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call PipCmdUtils.Draw3DGeom()
    End Sub

    ''' <summary>
    ''' This is the only pipe command that works through a modal dialog, NetConvGeom. The other five
    ''' pipe commands call utility routines.
    ''' </summary>
    <CommandMethod("PipNetCnv")> Public Shared Sub PipNetCnv()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New NetConvGeom)
    End Sub

    ''' <summary>
    ''' Import goes through NetCmdUtils and renaming goes through StrCmdUtils rather than
    ''' PipCmdUtils, even though both sit under the Pip prefix.
    ''' </summary>
    <CommandMethod("PipNetImp")> Public Shared Sub PipNetImp()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call NetCmdUtils.Import()
    End Sub

    <CommandMethod("PipSegPrp")> Public Shared Sub PipSegPrp()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call PipCmdUtils.SegmentProps()
    End Sub

    <CommandMethod("PipStrRen")> Public Shared Sub PipStrRen()
        'Launch method
        If AppLicense.SysLicValidate(0) = False Then Exit Sub
        'Manage It
        Call StrCmdUtils.Rename()
    End Sub

    ''' <summary>
    ''' CommandFlags.Transparent lets HPP run while another command is waiting for input. Each run
    ''' toggles the hover point pump and uses license number 4, like the point commands.
    ''' </summary>
    <CommandMethod("HPP", CommandFlags.Transparent)> Public Shared Sub PointPump()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        AppSupport.AppLstOid = New ObjectId
        ' Just before this branch, AppLstOid is reset to an empty ObjectId on every run, so
        ' whatever it held is cleared whether the pump turns on or off. The branch then flips
        ' AppHovPnt: from False it turns forced picking on and stores True, and from True it turns
        ' it off and stores False.
        If AppSupport.AppHovPnt = False Then
            ' The forced-pick state and AppHovPnt change together in each branch. Changing one
            ' without the other would leave the flag out of step with the editor.
            SupExtEditor.ActEdt.TurnForcedPickOn()
            AppSupport.AppHovPnt = True
        Else
            ' The off branch mirrors the on branch so that two runs in a row return the editor to
            ' where it began.
            SupExtEditor.ActEdt.TurnForcedPickOff()
            AppSupport.AppHovPnt = False
        End If
        ' IIf reads the flag after it has flipped, so the message reports the new state; starting
        ' from False, it prints the Enabled text. The leading vbCr returns to the start of the
        ' prompt line before writing.
        SupExtEditor.EchoString(SupExtEditor.ActEdt, vbCr & "DS> Hover Point Pump ... " & IIf(AppSupport.AppHovPnt = True, "Enabled.", "Disabled"), True)
    End Sub

    ''' <summary>
    ''' PN2 and PN3 are both transparent and share PntCmdUtils.TransCmd. They differ only in the 2
    ''' or the 3 passed to it.
    ''' </summary>
    <CommandMethod("PN2", CommandFlags.Transparent)> Public Shared Sub TransPoint2D()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.TransCmd(2)
    End Sub

    <CommandMethod("PN3", CommandFlags.Transparent)> Public Shared Sub TransPoint3D()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.TransCmd(3)
    End Sub

    ''' <summary>
    ''' Point commands pass 4 to the license check. Each one either calls a PntCmdUtils routine
    ''' directly or opens a modal dialog, and none tests for an assigned drawing system.
    ''' </summary>
    <CommandMethod("PntAddCen")> Public Shared Sub PntAddCen()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Centroids()
    End Sub

    <CommandMethod("PntAddDif")> Public Shared Sub PntAddDif()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddDiff)
    End Sub

    <CommandMethod("PntAddGrd")> Public Shared Sub PntAddGrd()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddGrid)
    End Sub

    <CommandMethod("PntAddInt")> Public Shared Sub PntAddInt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Interp()
    End Sub

    <CommandMethod("PntAddLin")> Public Shared Sub PntAddLin()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.OnLine()
    End Sub

    <CommandMethod("PntAddOfs")> Public Shared Sub PntAddOfs()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Offset()
    End Sub

    <CommandMethod("PntAddObj")> Public Shared Sub PntAddObj()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddObjects)
    End Sub

    <CommandMethod("PntAddRad")> Public Shared Sub PntAddRad()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddRadial)
    End Sub

    <CommandMethod("PntAddSlp")> Public Shared Sub PntAddSlp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.OnSlope()
    End Sub

    ''' <summary>
    ''' This command opens PntAddDialog, whose name does not follow the PntAdd-plus-word pattern of
    ''' the other add dialogs, so search by class name when tracing it.
    ''' </summary>
    <CommandMethod("PntAddSng")> Public Shared Sub PntAddSng()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddDialog)
    End Sub

    <CommandMethod("PntAddTrv")> Public Shared Sub PntAddTrv()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAddTraverse)
    End Sub

    ''' <summary>
    ''' The four PntCnv commands are split: block and text conversion use dialogs, while explode,
    ''' leaders and nodes call PntCmdUtils directly.
    ''' </summary>
    <CommandMethod("PntCnvBlk")> Public Shared Sub PntCnvBlk()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntConvBlock)
    End Sub

    <CommandMethod("PntCnvExp")> Public Shared Sub PntCnvExp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.ConvertExplode()
    End Sub

    <CommandMethod("PntCnvLea")> Public Shared Sub PntCnvLea()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.ConvertLeaders()
    End Sub

    <CommandMethod("PntCnvNod")> Public Shared Sub PntCnvNod()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.ConvertNodes()
    End Sub

    <CommandMethod("PntCnvTxt")> Public Shared Sub PntCnvTxt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntConvText)
    End Sub

    <CommandMethod("PntDrwLin")> Public Shared Sub PntDrwLin()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.DrawLinear()
    End Sub

    <CommandMethod("PntDrwAut")> Public Shared Sub PntDrwAut()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntAutoDraw)
    End Sub

    ''' <summary>
    ''' The PntEdt commands from here down to Spr alternate between direct calls and dialogs.
    ''' Clusters, spread and transform open dialogs; the rest call PntCmdUtils.
    ''' </summary>
    <CommandMethod("PntEdtAtt")> Public Shared Sub PntEdtAtt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Attribute()
    End Sub

    <CommandMethod("PntEdtAvg")> Public Shared Sub PntEdtAvg()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Average()
    End Sub

    <CommandMethod("PntEdtClu")> Public Shared Sub PntEdtClu()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntEditClusters)
    End Sub

    <CommandMethod("PntEdtDup")> Public Shared Sub PntEdtDup()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Duplicates()
    End Sub

    <CommandMethod("PntEdtElv")> Public Shared Sub PntEdtElv()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Elevation()
    End Sub

    <CommandMethod("PntEdtPrp")> Public Shared Sub PntEdtPrp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Properties()
    End Sub

    <CommandMethod("PntEdtRen")> Public Shared Sub PntEdtRen()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Renumber()
    End Sub

    <CommandMethod("PntEdtRot")> Public Shared Sub PntEdtRot()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Rotate()
    End Sub

    <CommandMethod("PntEdtScl")> Public Shared Sub PntEdtScl()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Scale()
    End Sub

    <CommandMethod("PntEdtSnp")> Public Shared Sub PntEdtSnp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Snap()
    End Sub

    <CommandMethod("PntEdtSpr")> Public Shared Sub PntEdtSpr()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntEditSpread)
    End Sub

    <CommandMethod("PntEdtTrn")> Public Shared Sub PntEdtTrn()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntEditTransform)
    End Sub

    ''' <summary>
    ''' Every PntFil command, from Cmb through Vue, opens its own modal dialog class, one class per
    ''' command.
    ''' </summary>
    <CommandMethod("PntFilCmb")> Public Shared Sub PntFilCmb()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileCombine)
    End Sub

    <CommandMethod("PntFilCmp")> Public Shared Sub PntFilCmp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileCompare)
    End Sub

    <CommandMethod("PntFilCnv")> Public Shared Sub PntFilCnv()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileConvert)
    End Sub

    <CommandMethod("PntFilExp")> Public Shared Sub PntFilExp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileExport)
    End Sub

    <CommandMethod("PntFilHar")> Public Shared Sub PntFilHar()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileHarvest)
    End Sub

    <CommandMethod("PntFilImp")> Public Shared Sub PntFilImp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileImport)
    End Sub

    <CommandMethod("PntFilTxt")> Public Shared Sub PntFilTxt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileText)
    End Sub

    <CommandMethod("PntFilVue")> Public Shared Sub PntFilVue()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntFileView)
    End Sub

    ''' <summary>
    ''' GroupCommands is the direct-call form, and PntGrpMgr below opens the PntGroupMgr dialog for
    ''' the same area.
    ''' </summary>
    <CommandMethod("PntGrpCmd")> Public Shared Sub PntGrpCmd()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.GroupCommands()
    End Sub

    <CommandMethod("PntGrpMgr")> Public Shared Sub PntGrpMgr()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntGroupMgr)
    End Sub

    ''' <summary>
    ''' The PntInq commands mix dialogs (compare, report, stakeout, table) with direct calls
    ''' (hyperlink, inverse, list, select, status, zoom).
    ''' </summary>
    <CommandMethod("PntInqCmp")> Public Shared Sub PntInqCmp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntInqCompare)
    End Sub

    <CommandMethod("PntInqHyp")> Public Shared Sub PntInqHyp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.HyperLink()
    End Sub

    <CommandMethod("PntInqInv")> Public Shared Sub PntInqInv()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Inverse()
    End Sub

    <CommandMethod("PntInqLst")> Public Shared Sub PntInqLst()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.List()
    End Sub

    <CommandMethod("PntInqRep")> Public Shared Sub PntInqRep()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntInqReport)
    End Sub

    <CommandMethod("PntInqSel")> Public Shared Sub PntInqSel()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Selects()
    End Sub

    <CommandMethod("PntInqSta")> Public Shared Sub PntInqSta()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Status()
    End Sub

    <CommandMethod("PntInqStk")> Public Shared Sub PntInqStk()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntInqStakeout)
    End Sub

    <CommandMethod("PntInqTbl")> Public Shared Sub PntInqTbl()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntInqTable)
    End Sub

    <CommandMethod("PntInqZom")> Public Shared Sub PntInqZom()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.ZoomTo()
    End Sub

    ''' <summary>
    ''' PntIntBrg and PntIntBrd differ by one letter and call IsectBrgBrg and IsectBrgDis
    ''' respectively, so check the routine name when editing either one.
    ''' </summary>
    <CommandMethod("PntIntBrg")> Public Shared Sub PntIntBrg()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.IsectBrgBrg()
    End Sub

    <CommandMethod("PntIntBrd")> Public Shared Sub PntIntBrd()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.IsectBrgDis()
    End Sub

    <CommandMethod("PntIntDis")> Public Shared Sub PntIntDis()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.IsectDisDis()
    End Sub

    ''' <summary>
    ''' Isect4Points is the last of the four intersection routines, each reached through its own
    ''' command with no shared flag.
    ''' </summary>
    <CommandMethod("PntIntPts")> Public Shared Sub PntIntPts()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Isect4Points()
    End Sub

    <CommandMethod("PntLabNea")> Public Shared Sub PntLabNea()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.LabelNear()
    End Sub

    ''' <summary>
    ''' The command name PntDrwWrp and the routine name Shrink differ, so search by the routine name
    ''' when tracing this command.
    ''' </summary>
    <CommandMethod("PntDrwWrp")> Public Shared Sub PntDrwWrp()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.Shrink()
    End Sub

    ''' <summary>
    ''' SetNext takes no arguments here, so any value it sets is chosen inside PntCmdUtils.
    ''' </summary>
    <CommandMethod("PntSetNxt")> Public Shared Sub PntSetNxt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Call PntCmdUtils.SetNext()
    End Sub

    ''' <summary>
    ''' Point shapes are read and written through PntShapeRead and PntShapeWrite, separate classes
    ''' from the parcel and contour shape dialogs.
    ''' </summary>
    <CommandMethod("PntShpRed")> Public Shared Sub PntShpRed()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntShapeRead)
    End Sub

    <CommandMethod("PntShpWrt")> Public Shared Sub PntShpWrt()
        'Launch method
        If AppLicense.SysLicValidate(4) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PntShapeWrite)
    End Sub

    ''' <summary>
    ''' Contour commands pass 1 to the license check, the same number as the image commands, but
    ''' skip the drawing-system test.
    ''' </summary>
    <CommandMethod("PlcDelInt")> Public Shared Sub PlcDelInt()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcIntermediate)
    End Sub

    <CommandMethod("PlcEdtElv")> Public Shared Sub PlcEdtElv()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcElevEdit)
    End Sub

    ''' <summary>
    ''' PlcGrpCmd and PlcSetElv are the only contour commands that call PlcCmdUtils. The other six
    ''' open dialogs.
    ''' </summary>
    <CommandMethod("PlcGrpCmd")> Public Shared Sub PlcGrpCmd()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Call PlcCmdUtils.ContourGroup()
    End Sub

    <CommandMethod("PlcLayInd")> Public Shared Sub PlcLayInd()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcIndexLayer)
    End Sub

    <CommandMethod("PlcLabElv")> Public Shared Sub PlcLabElv()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcElevLabel)
    End Sub

    <CommandMethod("PlcSetElv")> Public Shared Sub PlcSetElv()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Call PlcCmdUtils.SetElevations()
    End Sub

    ''' <summary>
    ''' PlcShpRed has no matching shape-write command in this group, unlike the parcel and point
    ''' groups.
    ''' </summary>
    <CommandMethod("PlcShpRed")> Public Shared Sub PlcShpRed()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcShapeRead)
    End Sub

    <CommandMethod("PlcVolCal")> Public Shared Sub PlcVolCal()
        'Launch method
        If AppLicense.SysLicValidate(1) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New PlcVolumes)
    End Sub

    ''' <summary>
    ''' Profile commands pass 32 to the license check, a number no other group here uses.
    ''' </summary>
    <CommandMethod("ProExpFil")> Public Shared Sub ProExpFil()
        'Launch method
        If AppLicense.SysLicValidate(32) = False Then Exit Sub
        'Manage It
        Call ProCmdUtils.ExportFile()
    End Sub

    ''' <summary>
    ''' ProPolyline is the only profile command shown that opens a modal dialog.
    ''' </summary>
    <CommandMethod("ProFrmPln")> Public Shared Sub ProFrmPln()
        'Launch method
        If AppLicense.SysLicValidate(32) = False Then Exit Sub
        'Manage It
        Application.ShowModalDialog(New ProPolyline)
    End Sub

    ''' <summary>
    ''' ProLabSlp forwards to ComDrawing.AddLabels rather than to a ProCmdUtils routine, so changes
    ''' to its behaviour are made there.
    ''' </summary>
    <CommandMethod("ProLabSlp")> Public Shared Sub ProLabSlp()
        'Launch method
        If AppLicense.SysLicValidate(32) = False Then Exit Sub
        'Manage It
        Call ComDrawing.AddLabels()
    End Sub

End Class
