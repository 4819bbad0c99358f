' Sets up the extension application that the IntelliCAD host loads. Initialize registers the DLL
' under HKEY_CURRENT_USER for autoloading, refreshes and loads the partial menu, reads the point
' tables and attaches document, command, database and system-variable handlers. During a command,
' ObjOpenForMod collects object ids in AppUpdLst. CmdStarted empties that list when a command
' begins, and CmdEnded passes it to AppCommand.ObjectUpdate. HovCallBack draws temporary cursor
' overlays, which are wiped through DrawClear on REGENALL, U and document close. SysVarChanged
' rescales or reformats point objects when TEXTSIZE or LUPREC is changed through SETVAR.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

''' <summary>
''' The host calls Initialize once when the assembly loads, and every other handler here is wired
''' from it.
''' </summary>
Public Class AppStartup : Implements Teigha.Runtime.IExtensionApplication

    ''' <summary>Initialize the extension application.</summary>
    ''' <remarks>This gets called when the extension is first loaded. In IntelliCAD a Message is
    ''' echoed at the Command Line.</remarks>
    Public Sub Initialize() Implements Teigha.Runtime.IExtensionApplication.Initialize

        Dim AppDir As String = My.Application.Info.DirectoryPath & "\"              'Defines the Application Directory
        Dim AppDsc As String = My.Application.Info.Description                     'Defines the Application Description
        Dim AppExe As String = AppDir & My.Application.Info.AssemblyName & ".dll"   'Defines the Application Executable
        Dim UsrKey As String = ProductKeyFull(ActEdt) & "\Applications\MapWorks"    'Defines the Application Registry Path
        ' Reading "Description" returns Nothing when either the key or the value is missing, so a
        ' first run takes the create branch. Registry value names ignore case, so the
        ' "DESCRIPTION" written below is the same value checked here.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & UsrKey, "Description", Nothing) = Nothing Then
            Dim AppReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(UsrKey)
            AppReg.SetValue("DESCRIPTION", AppDsc, RegistryValueKind.String)    'Set Application Registry Description
            AppReg.SetValue("LOADER", AppExe, RegistryValueKind.String)         'Set Application Registry Executable
            AppReg.SetValue("LOADCTRLS", 2, RegistryValueKind.DWord)            'Set Application Registry Command to 2 (cctypeManaged)
            AppReg.SetValue("MANAGED", 1, RegistryValueKind.DWord)              'Set Application Registry Execution to Managed (versus UnManaged)
            AppReg.Close()
            Dim RegMsg As String = vbCr & "*** MapWorks Registered for Autoloading ***" & vbCrLf
            Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(RegMsg)
        Else
            ' The key already exists, so it is opened writable and only LOADER is corrected. This
            ' is needed when the DLL now loads from another folder. The comparison ignores case,
            ' so "C:\App\x.dll" and "c:\app\X.DLL" count as equal and nothing is written.
            Dim AppReg As RegistryKey = Registry.CurrentUser.OpenSubKey(UsrKey, True)
            If Not AppReg.GetValue("LOADER").ToString.ToUpper = AppExe.ToUpper Then
                AppReg.SetValue("LOADER", AppExe, RegistryValueKind.String)
                Dim RegMsg As String = vbCr & "*** MapWorks Autoloading Registration Updated ***" & vbCrLf
                Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(RegMsg)
            End If
            AppReg.Close()
        End If                                                                      '*** Registry Setting for AutoLoading ***

        Dim MnuNam As String = "MapWorks"
        ' Versions 9 and later use the .cuix menu format. Older versions get .cui.
        Dim MnuExt As String = IIf(VersionNum(ActEdt) >= 9, ".cuix", ".cui")
        Dim MnuPat As String = My.Application.Info.DirectoryPath & "\" & MnuNam & MnuExt
        ' Path of the menu copy kept under the roamable root folder, next to the installed copy in
        ' MnuPat.
        Dim MnuStp As String = CStr(Application.GetSystemVariable("ROAMABLEROOTPREFIX")) & "\" & MnuNam & MnuExt
        ' The check is "> 0", so any difference in write time counts. An install copy written at
        ' 10:00 against a roamed copy from 09:30 gives 0.5 hours. The menu is then unloaded and
        ' the roamed copy deleted, so the load below picks up the installed file again.
        If IO.File.Exists(MnuPat) AndAlso IO.File.Exists(MnuStp) AndAlso
                Math.Abs(IO.File.GetLastWriteTime(MnuPat).Subtract(IO.File.GetLastWriteTime(MnuStp)).TotalHours) > 0 Then
            Application.UnloadPartialMenu(MnuNam)
            IO.File.Delete(MnuStp)
        End If                                                                      '*** Check for Menu Update ***

        If Not Application.IsPartialMenuLoaded(MnuNam) Then
            ' AppDir already ends in "\", so this path equals MnuPat.
            Application.LoadPartialMenu(AppDir & MnuNam & MnuExt)
        End If                                                                      '*** Loading MapWorks Partial Menu ***

        ' Fills the shared Points.DesDic and Points.AutDic from the default files in GenDatFol
        ' before any document event can use them.
        Points.FullDescRead(Points.DesDic, GenDatFol & "\default.drt")
        Points.AutoFormatRead(Points.AutDic, GenDatFol & "\default.aft")             '*** Loading Point Tables Saved by the Settings Dialog ***

        AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocDestroyed
        AddHandler Core.Application.SystemVariableChanged, AddressOf SysVarChanged
        ' DocumentCreated only fires for documents opened later. The document already active at
        ' load time is wired here directly.
        AppOvrObj = New RegenOverrule : AddDocEvents(Application.DocumentManager.MdiActiveDocument) '*** Loading Event Handlers ***

        Dim CadNam As String = IIf("MapWorks".StartsWith("C3D"), "Civil3D", ProductName(ActEdt))
        ' Pointer size in bytes times 8. A 64-bit process has an 8-byte IntPtr and reports 64.
        Dim BitSys As Integer = Marshal.SizeOf(GetType(IntPtr)) * 8
        EchoString(ActEdt, "DS> AlreMex MapWorks " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & " (" & BitSys.ToString & "bit) for " & CadNam & " Loaded.", True)
        SetHelpFile(ActEdt, "Combined")                                                         '*** Echoing Start-up Message in Command Line ***
    End Sub

    ''' <summary>
    ''' Nothing is undone at shutdown. The handlers added in Initialize stay attached.
    ''' </summary>
    Public Sub Terminate() Implements Teigha.Runtime.IExtensionApplication.Terminate
    End Sub


#Region " Private Methods "
    ''' <summary>
    ''' Wires one document's command, modify and cursor events. It returns before touching anything
    ''' when the document has no database.
    ''' </summary>
    Private Sub AddDocEvents(ByVal UseDoc As Document)

        If UseDoc.Database Is Nothing Then Return
        AddHandler UseDoc.CommandWillStart, AddressOf CmdStarted
        AddHandler UseDoc.CommandEnded, AddressOf CmdEnded
        AddHandler UseDoc.Database.ObjectOpenedForModify, AddressOf ObjOpenForMod
        AddHandler UseDoc.Editor.PointMonitor, AddressOf HovCallBack                '*** Monitoring Cursor Position ***

        ' The warning is echoed only when DisDwgWrn is set and SupExtPoint3d.IsValid accepts the
        ' INSBASE point.
        Dim BasPnt As Point3d = Application.GetSystemVariable("INSBASE")
        If SupExtPoint3d.IsValid(BasPnt) AndAlso DisDwgWrn Then
            EchoString(ActEdt, "DS> WARNING: Drawing Base Point has NonZero Values !!!", True)
            EchoString(ActEdt, "DS> Base Point Value: " & UseDoc.Database.Insbase.ToString, True)
        End If                                                                      '*** Check and Warn if Drawing has a Base Point ***

        If VersionNum(ActEdt) >= 11.1 Then              'Supports Geo-Coordinate Systems in Civil3D and Intelli/Visio CAD 11.1 and later
            Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' The coordinate-system code from DwgCodeGet is pushed into CGEOCS while the
                ' transaction on the active database is open.
                Dim CS_Cod As String = DwgCodeGet()
                Application.SetSystemVariable("CGEOCS", CS_Cod)             'Set the Geographic Coordinate System
                Tx.Commit()
            End Using                                   '*** Determine Active Drawing Coordinate System and Set Open in MapWorks ***
        End If

    End Sub

    ''' <summary>
    ''' REGENALL and U wipe the temporary graphics and return without touching the update list.
    ''' Every other command resets AppUpdAct and empties AppUpdLst when dynamic updating is on, so
    ''' each command starts collecting from nothing.
    ''' </summary>
    Private Sub CmdStarted(ByVal sender As Object, ByVal e As CommandEventArgs)

        If e.GlobalCommandName.ToUpper = "REGENALL" Then
            DrawClear(ActEdt) : Return
        ElseIf e.GlobalCommandName.ToUpper = "U" Then
            DrawClear(ActEdt) : Return
        End If

        If AppDynUpd Then
            AppUpdAct = False : AppUpdLst.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The ids that ObjOpenForMod gathered during the command are handed over in one batch. Nothing
    ''' is sent when the list is empty or AppUpdAct is set.
    ''' </summary>
    Private Sub CmdEnded(ByVal sender As Object, ByVal e As CommandEventArgs)
        If AppDynUpd AndAlso Not AppUpdAct AndAlso AppUpdLst.Count > 0 Then
            AppCommand.ObjectUpdate(AppUpdLst)
        End If
    End Sub


    ''' <summary>
    ''' Registered in Initialize but has no body, so switching documents does nothing here.
    ''' </summary>
    Private Sub DocActivated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
    End Sub

    Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        AddDocEvents(e.Document)                                                    'Add Event Handlers
    End Sub

    ''' <summary>
    ''' Detaches the three handlers that AddDocEvents attached from the document's command and
    ''' database events. It skips documents without a database, mirroring the check in AddDocEvents.
    ''' </summary>
    Private Sub DocDestroyed(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        If e.Document.Database Is Nothing Then Return
        DrawClear(ActEdt)                                                           'Clear Temp Graphics
        RemoveHandler e.Document.CommandWillStart, AddressOf CmdStarted
        RemoveHandler e.Document.CommandEnded, AddressOf CmdEnded
        RemoveHandler e.Document.Database.ObjectOpenedForModify, AddressOf ObjOpenForMod

    End Sub

    ''' <summary>
    ''' Runs on every cursor move. Point hover and surface hover are independent and controlled by
    ''' AppHovPnt and AppHovTri.
    ''' </summary>
    Private Sub HovCallBack(ByVal sender As Object, ByVal e As PointMonitorEventArgs)

        If AppHovPnt Then
            Dim FulSubPath() As FullSubentityPath = e.Context.GetPickedEntities()        '*** Retrieving the FullSubentityPath at the Cross Hair ***
            If FulSubPath.Length > 0 Then
                Using CurTrn As Transaction = ActEdt.Document.TransactionManager.StartTransaction()
                    For Idx As Integer = 0 To FulSubPath.Length - 1                      '*** Start Detecting if Cross Hair Hover over a MapWorks Object ***
                        Dim CurOid As ObjectId = FulSubPath(Idx).GetObjectIds()(0)
                        ' The object whose tooltip was last shown is skipped, so a resting cursor
                        ' does not report it again on each move.
                        If CurOid.Equals(AppLstOid) Then Continue For
                        Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
                        ' For a Structure, Nothing gives the default Point3d (0,0,0). That value
                        ' reaches PumpPntString whenever the entity is not a block named
                        ' PntSymNam.
                        Dim InsPnt As Point3d = Nothing
                        If DotNetSupp.GenStrings.SplitLast(CurEnt.GetType().Name, "") = "BlockReference" Then
                            Dim CurBlk As BlockReference = CurEnt
                            If CurBlk.Name.Equals(PntSymNam) Then
                                InsPnt = CurBlk.Position
                            End If
                        End If
                        ' Once PumpPntString accepts an entity, its id becomes AppLstOid and the
                        ' remaining picked entities are skipped.
                        If PumpPntString(ActEdt, InsPnt) Then
                            AppLstOid = CurOid : Exit For
                        End If
                    Next
                End Using
            End If
        End If

        If AppHovTri Then
            Dim TipStr As String = ""
            Dim TxtSiz As Double = ActDbs.Textsize
            Dim EndPnt As Point3d = e.Context.RawPoint
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                ' The elevation at the raw cursor point always goes into the tooltip, whether or
                ' not a triangle is found.
                Dim CurElv As Double = Surfaces.ElevAtPoint(EndPnt, AppHovSur)              '*** Retrieving Elevation at Cross Hair ***
                TipStr = "SimpleTin: " & CurElv.ToString("0.00")
                Dim CurTri As Triangle = Surfaces.GetTriangleAt(EndPnt, AppHovSur)          '*** Retrieving Top Tin Triangle at Cross Hair ***
                If Not CurTri Is Nothing Then
                    ' The point CurTri.Item(2) is the key compared with AppHovCen. The overlay is
                    ' redrawn only when the cursor reaches a triangle with a different key.
                    Dim CurCen As Point3d = CurTri.Item(2)
                    If Not CurCen.Equals(AppHovCen) Then
                        ' Holding Shift keeps the earlier overlays, so triangles accumulate on
                        ' screen.
                        If Not My.Computer.Keyboard.ShiftKeyDown Then DrawClear(ActEdt)
                        DrawLine(ActEdt, CurTri.PointA, CurTri.PointB, 7)
                        DrawLine(ActEdt, CurTri.PointB, CurTri.PointC, 7)
                        DrawLine(ActEdt, CurTri.PointC, CurTri.PointA, 7)

                        Dim TriCns As List(Of Segment) = CurTri.Contours(2)
                        For Each Seg As Segment In TriCns
                            ' Contours at multiples of 10 are drawn blue with a label, and all
                            ' others grey. At Z = 120, 120 Mod 10 = 0 and the label is "120". At Z
                            ' = 122 the result is 2, and at Z = 120.5 it is 0.5; both are grey.
                            Dim IntPrt As Double = Seg.BegPnt.Z Mod 10
                            If IntPrt.Equals(0) Then
                                Dim CtrAzi As Double = Azimuth(Seg.BegPnt, Seg.EndPnt)
                                ' Folds the direction into 0–180 so labels do not read upside
                                ' down. An azimuth of 250 becomes 70.
                                If CtrAzi > 180 Then CtrAzi -= 180
                                DrawLine(ActEdt, Seg.BegPnt, Seg.EndPnt, 5)       'Blue
                                DrawText(ActEdt, Seg.MidPnt, Seg.BegPnt.Z.ToString("0"), TxtSiz * 0.6, DotNetSupp.GenMath.Azimuth2Math(CtrAzi), 5)  'Blue
                            Else
                                DrawLine(ActEdt, Seg.BegPnt, Seg.EndPnt, 9) 'Grey
                            End If
                        Next                                                                '*** Draw Triangle Countours On ***

                        Dim CurAsp As Double = CurTri.Aspect
                        Dim CurSlp As Double = CurTri.Slope
                        ' The "<0.0" format puts a literal "<" before one decimal. A slope of
                        ' -12.34 is shown as "<12.3", rotated by the absolute aspect converted to
                        ' a math angle.
                        DrawText(ActEdt, CurCen, Math.Abs(CurSlp).ToString("<0.0"), TxtSiz, DotNetSupp.GenMath.Azimuth2Math(Math.Abs(CurAsp)), 1)
                        AppHovCen = CurCen                                                  '*** Draw Triangle Slope and Save it ***
                    End If
                Else
                    ' AppHovCen is reset to the origin so that the next triangle found is drawn
                    ' again.
                    DrawClear(ActEdt) : AppHovCen = New Point3d         '*** Clear Triangle Overlay in case no Triangles within Search Area ***
                End If                                                                      '*** Information Processed ***
                CurTrn.Commit()
            End Using
            If DotNetSupp.GenStrings.IsValid(TipStr) Then
                e.AppendToolTipText(TipStr)                                                 '*** Append Information to TipText ***
            End If
        End If

    End Sub

    ''' <summary>
    ''' Skips work while an update is already running, when dynamic updating is off, or when the
    ''' object is erased, so changes made by the update itself are not queued.
    ''' </summary>
    Private Sub ObjOpenForMod(ByVal o As Object, ByVal e As ObjectEventArgs)
        If AppUpdAct OrElse Not AppDynUpd OrElse e.DBObject.IsErased() Then Return              '*** Not Supposed to Include Dynamic Updating ***
        Dim DocOid As Teigha.DatabaseServices.ObjectId = e.DBObject.ObjectId
        If Not e.DBObject.GetXDataForApplication("DSMW_UPDATE") Is Nothing Then
            ' Objects tagged with DSMW_UPDATE xdata are queued once, because of the Contains
            ' check.
            If Not AppUpdLst.Contains(DocOid) Then AppUpdLst.Add(DocOid)
        End If                      '*** Adding Object to Recently Modified Objects so to be Updated ***
        If Not e.DBObject.GetXDataForApplication("DSCS_LNKGEOUPD") Is Nothing Then
            Using ResBuf As ResultBuffer = e.DBObject.GetXDataForApplication("DSCS_LNKGEOUPD")
                For Each RetVal As Teigha.DatabaseServices.TypedValue In ResBuf
                    ' Group code 1005 is an xdata database handle. Each linked handle is converted
                    ' by ObjMix2Oid and queued, so the linked objects are also updated when the
                    ' command ends.
                    If RetVal.TypeCode = 1005 Then
                        AppUpdLst.Add(ObjMix2Oid(RetVal.Value))
                    End If
                Next
            End Using
        End If                      '*** Check Coordinate Link and Add it to Recently Modified Objects so to be Updated ***
    End Sub

    Private Sub SysVarChanged(ByVal sender As Object, ByVal e As SystemVariableChangedEventArgs)
        ' Reacts only when the value changed while CMDNAMES is SETVAR. Changes made any other way
        ' are ignored.
        If e.Name.ToUpper = "TEXTSIZE" And Application.GetSystemVariable("CMDNAMES").ToUpper = "SETVAR" Then
            TextSizeChange() : Return
        ElseIf e.Name.ToUpper = "LUPREC" And Application.GetSystemVariable("CMDNAMES").ToUpper = "SETVAR" Then
            PrecisionChange() : Return                                                          '*** text Size or Precision Changed ***
        End If
    End Sub

    ''' <summary>
    ''' Applies the new TEXTSIZE to point symbols when PntSizUpd is set and to tagged labels when
    ''' LblSizUpd is set, all inside one transaction. It does nothing when dynamic updating is off.
    ''' </summary>
    Private Sub TextSizeChange()
        If Not AppDynUpd Then Return
        Dim NewSiz As Double = ActDbs.Textsize
        Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction()
            If PntSizUpd Then
                Dim PntLst As List(Of SurveyPoint) = Points.GetAll()
                If PntLst.Count > 0 Then Points.SetScale(PntLst, NewSiz)                        '*** Update Point Symbol Size ***
            End If
            If LblSizUpd Then
                Dim TypLst As New List(Of TypedValue)
                TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                Dim SelFil As New SelectionFilter(TypLst.ToArray)
                Dim SelNam As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(TypLst.ToArray))
                If Not SelNam.Value Is Nothing Then
                    Dim SelLst As New List(Of ObjectId)(SelNam.Value.GetObjectIds())
                    For Each ObjOid As ObjectId In SelLst
                        Using CurEnt As Entity = ObjOid.GetObject(OpenMode.ForWrite)
                            ' Index 0 of the xdata array is the registered application name. Index
                            ' 1 holds the tag string that chooses the update: "CLM" for MText,
                            ' "DD1" for point label blocks.
                            Dim XdtVal As TypedValue = CurEnt.GetXDataForApplication("DSMW_UPDATE").AsArray()(1)
                            Dim UpdStr As String = CStr(XdtVal.Value)
                            If UpdStr = "CLM" Then
                                Using CurMtx As MText = CurEnt
                                    CurMtx.TextHeight = NewSiz
                                End Using
                            ElseIf UpdStr = "DD1" Then
                                Dim CurBlk As BlockReference = CurEnt
                                If CurBlk.AttributeCollection.Count > 0 Then
                                    For Each AttObj As Object In CurBlk.AttributeCollection
                                        Dim AttOid As ObjectId = CType(AttObj, ObjectId)
                                        Dim CurAtr As Teigha.DatabaseServices.AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                                        Dim AtrAzi As Double = DotNetSupp.GenMath.Math2Azimuth(CurBlk.Rotation)
                                        ' Height difference used as the shift distance. Going from
                                        ' 2.5 to 3.5 gives 1.0, and going down gives a negative
                                        ' value.
                                        Dim ChaHgt As Double = NewSiz - CurAtr.Height
                                        If CurAtr.Tag = "TOPLINE" Then
                                            ' TOPLINE moves along the block direction plus 270 and
                                            ' BOTLINE along plus 90. The two lines move in
                                            ' opposite perpendicular directions by the height
                                            ' change, so growing text does not overlap.
                                            CurAtr.AlignmentPoint = PntPolar(CurAtr.AlignmentPoint, (AtrAzi + 270), ChaHgt, Double.MinValue)
                                        ElseIf CurAtr.Tag = "BOTLINE" Then
                                            CurAtr.AlignmentPoint = PntPolar(CurAtr.AlignmentPoint, (AtrAzi + 90), ChaHgt, Double.MinValue)
                                        End If
                                        ' ActDbs.Textsize equals NewSiz, so the attribute takes
                                        ' the new size after it has been moved.
                                        CurAtr.Height = ActDbs.Textsize                  '*** Rescale Point Lable ***
                                        CurAtr.Dispose()
                                    Next
                                End If
                            End If
                        End Using
                    Next
                End If
            End If
            Tx.Commit()
        End Using
        ActEdt.Regen()                                                                  '*** Update Objects List and Force a Regen ***
    End Sub

    Private Sub PrecisionChange()
        ' The format string follows the current decimal count. With 3 decimals the format is "F3",
        ' and 123.4567 is written as "123.457".
        Dim FrmStr As String = "F" & Decimals(ActEdt).ToString                         '*** Define Formatting String ***
        ' Tags are compared with the upper-cased attribute tag. PntAttElv entries must therefore
        ' be upper case without spaces, because Split keeps any spaces around the commas.
        Dim AttLst As New List(Of String)(PntAttElv.Split(","c))
        Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim PntLst As List(Of SurveyPoint) = Points.GetAll()
            If PntLst.Count > 0 Then
                For Each CurPnt As SurveyPoint In PntLst
                    Dim PntOid As ObjectId = CurPnt.ObjectId
                    Dim BlkRef As BlockReference = PntOid.GetObject(OpenMode.ForRead)
                    If BlkRef.AttributeCollection.Count > 0 Then
                        For Each AttObj As Object In BlkRef.AttributeCollection
                            Dim AtrOid As ObjectId = CType(AttObj, ObjectId)
                            Dim AtrRef As AttributeReference = AtrOid.GetObject(OpenMode.ForWrite)
                            ' Matching attributes are rewritten from the block's insertion Z, so
                            ' the label always follows the point's stored elevation.
                            If AttLst.Contains(AtrRef.Tag.ToUpper) Then AtrRef.TextString = BlkRef.Position.Z.ToString(FrmStr)
                        Next
                    End If
                Next
            End If
            Trn.Commit()
        End Using
        ActEdt.Regen()                                  '*** Update Point (Block) Attributes Z-Values and Force a Regen ***
    End Sub


#End Region

End Class
