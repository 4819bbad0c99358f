' Tracks the drawing cursor and shows its position in a grid with one row per coordinate system.
' Row 0 holds the drawing's own system, or "ACAD" when it has none. Later rows hold systems picked
' from the project database, and their names are saved as a comma-separated registry value.
' MainForm_Load restores the options and rows, then hooks document events; DocCreated hooks
' CommandEnded and PointMonitor on the active document. HoverCallBack then fills the grid as the
' cursor moves, and DocCommandEnded echoes the transformed point after an ID command. DwgSys (set
' by DocActivated) and FmtStr (rebuilt when the decimals or comma option change) are shared by
' both paths.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports System.IO
Imports IntelliCAD.EditorInput
Imports IntelliCAD.DatabaseServices
Imports TorneTix.Project
Imports Teigha.Geometry

Public Class PrjCursorTrack
    ''' <summary>
    ''' Number format built by GenFormat.FormatStr from the decimal count and comma flag; used for
    ''' every non-DMS coordinate in the grid and the echo.
    ''' </summary>
    Dim FmtStr As String = ""
    ''' <summary>
    ''' Code of the drawing's coordinate system, or empty when the drawing has none; an empty value
    ''' blanks every transformed row.
    ''' </summary>
    Dim DwgSys As String = ""
    ''' <summary>
    ''' Registry subkey under "MapWorks" for all options of this form; also passed as the help
    ''' topic.
    ''' </summary>
    Dim ObjKey As String = "PrjCurTrk"

    'Adding coordinate systems
    Private Sub CrdAdd_Click(sender As Object, e As EventArgs) Handles CrdAdd.Click
        Dim SysNam As String
        Dim SysDat As PrjDatRec
        Dim RowIdx As Integer

        'Query project db for coordinate systems
        SysNam = SelectSystem("")

        'Add selected coordinate system
        If SysNam.Length > 0 Then

            'Get system attributes
            SysDat = SystemDetails(SysNam)

            'Add to list using database meta
            RowIdx = CrdGrd.Rows.Add(New Object() {SysNam, "", "", ""})
            ' The system type stored on the row is what later selects DMS output, since only rows
            ' tagged "G" are formatted as angles.
            CrdGrd.Rows(RowIdx).Tag = SysDat.SysTyp

            'Update registry
            CrdUpdReg()
        End If
    End Sub

    Private Sub CrdCom_CheckedChanged(sender As Object, e As EventArgs) Handles CrdCom.CheckedChanged

        'Define new format
        If CrdDec.Text.Length > 0 Then
            ' FmtStr is rebuilt here as well as on a decimals change, so both options take effect
            ' on the next cursor move without reopening the form.
            FmtStr = GenFormat.FormatStr(GenStrings.ToInteger(CrdDec.Text), CrdCom.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdCom", CrdCom.Checked)
        End If
    End Sub

    Private Sub CrdDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CrdDec.SelectedIndexChanged

        'Define new format
        If CrdDec.Text.Length > 0 Then
            FmtStr = GenFormat.FormatStr(GenStrings.ToInteger(CrdDec.Text), CrdCom.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdDec", CrdDec.Text)
        End If
    End Sub

    Private Sub CrdDel_Click(sender As Object, e As EventArgs) Handles CrdDel.Click

        'Remove from list
        If CrdGrd.CurrentCell IsNot Nothing Then
            ' Row 0 is the drawing row and can't be removed; CrdUpdReg likewise starts at row 1,
            ' so only user-added systems are deleted and saved.
            If CrdGrd.CurrentCell.RowIndex > 0 Then
                CrdGrd.Rows.RemoveAt(CrdGrd.CurrentCell.RowIndex)
                CrdUpdReg()
            End If
        Else
            MsgBox("No Row Selected")
        End If
    End Sub

    Private Sub CrdDms_CheckedChanged(sender As Object, e As EventArgs) Handles CrdDms.CheckedChanged
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdDms", CrdDms.Checked)
    End Sub

    Private Sub CrdEch_CheckedChanged(sender As Object, e As EventArgs) Handles CrdEch.CheckedChanged
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdEch", CrdEch.Checked)
    End Sub

    Private Sub CrdElv_CheckedChanged(sender As Object, e As EventArgs) Handles CrdElv.CheckedChanged
        CrdGrd.Columns("ColElv").Visible = CrdElv.Checked
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdElv", CrdElv.Checked)
    End Sub

    Private Sub CrdInf_Click(sender As Object, e As EventArgs) Handles CrdInf.Click
        Dim SysNam As String
        Dim XmlStr As String
        Dim FilNam As String

        If CrdGrd.CurrentCell IsNot Nothing Then

            SysNam = CrdGrd.Item(0, CrdGrd.CurrentCell.RowIndex).Value
            ' The ACAD row stands for a drawing without a system, so there is no XML description
            ' to fetch for it.
            If SysNam.ToUpper = "ACAD" Then
                MsgBox("System ACAD represents your current drawing," & vbCrLf & "with no coodinate systems assigned." & vbCrLf & vbCrLf & "Therefore no additional information available.", MsgBoxStyle.Information, "MapWorks")
                Exit Sub
            End If

            XmlStr = XmlInfo(SysNam)

            If GenStrings.IsValid(XmlStr) Then
                ' The XML goes to a fixed temp file name, replaced on each request, and the path
                ' is quoted so a temp folder containing spaces still opens.
                FilNam = System.IO.Path.GetTempPath & "Untitled.xml"
                File.WriteAllText(FilNam, XmlStr)
                System.Diagnostics.Process.Start("iexplore.exe", """" & FilNam & """")
            Else
                MsgBox("No XML Content Obtained")
            End If
        Else
            MsgBox("No Row Selected")
        End If
    End Sub

    ''' <summary>
    ''' The system list isn't saved here because CrdUpdReg already writes it on each add and delete.
    ''' </summary>
    Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed

        'Save user options
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdCom", CrdCom.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdDms", CrdDms.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdElv", CrdElv.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdEch", CrdEch.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdDec", CrdDec.Text)
    End Sub

    ''' <summary>
    ''' Document-level handlers are removed only from the document active at disposal, since
    ''' MdiActiveDocument is the one read.
    ''' </summary>
    Private Sub MainForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        'Release callbacks added in MainForm_Load, which runs only once
        RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        If Core.Application.DocumentManager.MdiActiveDocument IsNot Nothing Then
            RemoveHandler Core.Application.DocumentManager.MdiActiveDocument.CommandEnded, AddressOf DocCommandEnded
            RemoveHandler Core.Application.DocumentManager.MdiActiveDocument.Editor.PointMonitor, AddressOf HoverCallBack
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SysStr As String
        Dim SysLst As List(Of String)
        Dim RowIdx As Integer
        Dim SysDat As Project.PrjDatRec

        'Apply theme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        'Indicate if launched from debug
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        'Get user options
        CrdCom.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdCom", True)
        CrdDms.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdDms", False)
        CrdElv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdElv", False)
        CrdEch.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdEch", True)
        CrdDec.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdDec", "3")
        ' FmtStr must be set before any hover event fires, since HoverCallBack formats with it
        ' straight away.
        FmtStr = GenFormat.FormatStr(CInt(CrdDec.Text), CrdCom.Checked)
        CrdGrd.Columns("ColElv").Visible = CrdElv.Checked

        ' The drawing row is added before the saved systems so it always sits at index 0, which
        ' DocActivated, HoverCallBack and CrdUpdReg rely on.
        CrdGrd.Rows.Add(New Object() {"ACAD", "", "", ""})

        'Get saved coordinate systems
        SysStr = GenRegistry.RegGetValue("MapWorks", ObjKey, "CrdAdd", "")
        If SysStr.Length > 0 Then

            'Load them now
            SysLst = New List(Of String)(SysStr.Split(","c))
            For Each SysNam As String In SysLst
                RowIdx = CrdGrd.Rows.Add(New Object() {SysNam, "", "", ""})

                SysDat = Project.SystemDetails(SysNam)
                CrdGrd.Rows(RowIdx).Tag = SysDat.SysTyp
            Next SysNam
        End If

        CrdGrd.AutoResizeColumns()
        ' Clearing the current cell removes the default selection highlight from the first row.
        CrdGrd.CurrentCell = Nothing

        'Data change callback
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed

        ' Calling the handlers directly hooks the document already open when the form loads and
        ' fills row 0, since DocumentCreated won't fire for it.
        DocCreated(Nothing, Nothing)
        DocActivated(Nothing, Nothing)

        'For IntelliCAD disable mouse wheel adjustment 
        If SupExtEditor.ProductType(SupExtEditor.ActEdt) = SupExtEditor.ProductEnum.IntelliCAD Then
            CrdDec.Enabled = False
        End If
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Joins the names of rows 1 onward with commas; for rows ACAD, A and B the saved value is
    ''' "A,B", and with only row 0 it is empty, which MainForm_Load reads as no saved systems.
    ''' </summary>
    Private Sub CrdUpdReg()
        Dim SysStr As String = ""

        'Get saved coordinate systems
        For Idx As Int16 = 1 To CrdGrd.RowCount - 1
            SysStr &= IIf(SysStr.Length > 0, ",", "")
            SysStr &= CrdGrd.Item(0, Idx).Value
        Next Idx
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CrdAdd", SysStr)
    End Sub

    ''' <summary>
    ''' Refreshes DwgSys and the row 0 label; callers need row 0 to exist, which MainForm_Load
    ''' guarantees before its first call.
    ''' </summary>
    Private Sub DocActivated(sender As Object, e As DocumentCollectionEventArgs)

        'Set first row with current drawing system
        DwgSys = DwgCodeGet()
        If DwgSys.Length > 0 Then
            CrdGrd.Item(0, 0).Value = DwgSys
        Else
            CrdGrd.Item(0, 0).Value = "ACAD"
        End If
    End Sub

    Private Sub DocCreated(sender As Object, e As DocumentCollectionEventArgs)

        'Track commands and cursor in the active document
        AddHandler Core.Application.DocumentManager.MdiActiveDocument.CommandEnded, AddressOf DocCommandEnded
        AddHandler Core.Application.DocumentManager.MdiActiveDocument.Editor.PointMonitor, AddressOf HoverCallBack
        ' Re-enables the form that DocToBeDestroyed disabled when the last drawing closed.
        Me.Enabled = True
    End Sub

    Private Sub DocCommandEnded(sender As Object, e As CommandEventArgs)
        Dim CtlPnt As Point3d

        If SysEna.Checked Then

            ' These commands can change the drawing's coordinate system, so DwgSys and row 0 are
            ' refreshed after them.
            If e.GlobalCommandName.ToUpper = "ADESETCRDSYS" Then
                DocActivated(Nothing, Nothing)
            ElseIf e.GlobalCommandName.ToUpper = "PRJDWGSYS" Then
                DocActivated(Nothing, Nothing)
            ElseIf e.GlobalCommandName.ToUpper = "ID" AndAlso CrdEch.Checked AndAlso (SysEna.Checked And AppCommand.CurTrk.Visible) Then

                ' LASTPOINT holds the point just picked by the ID command, in drawing coordinates.
                CtlPnt = Core.Application.GetSystemVariable("LASTPOINT")

                'Parse Values in Active Rows
                For Idx As Integer = 0 To CrdGrd.RowCount - 1
                    Dim CrdSys As String
                    Dim CrdTyp As String
                    Dim CrdAcc As String
                    Dim CrdNor As String = ""
                    Dim CrdEas As String = ""

                    CrdSys = CrdGrd.Item(0, Idx).Value
                    CrdTyp = CrdGrd.Rows(Idx).Tag

                    'Only when the drawing has a coordinate system
                    If DwgSys.Length > 0 Then
                        Dim SysNam As String
                        Dim DstPnt As Point3d

                        'Transpose Values
                        SysNam = CrdGrd.Item(0, Idx).Value
                        DstPnt = TransformPoint(DwgSys, SysNam, CtlPnt)

                        'Use DMS format if requested, and we have a Geographic Coordinate System
                        If CrdDms.Checked AndAlso CrdTyp = "G" Then
                            CrdEas = GenFormat.FmtDmsAng(DstPnt.X, GenStrings.ToInteger(CrdDec.Text))
                            CrdNor = GenFormat.FmtDmsAng(DstPnt.Y, GenStrings.ToInteger(CrdDec.Text))
                        Else
                            CrdEas = Format(DstPnt.X, FmtStr)
                            CrdNor = Format(DstPnt.Y, FmtStr)
                        End If

                        'Local Z, as we don't have Z from pick on screen
                        CrdAcc = Format(DstPnt.Z, FmtStr)
                    End If

                    ' One line is echoed per row, for example "SYS  N:…  E:…"; when DwgSys is
                    ' empty the northing and easting are blank.
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("{0}  N:{1}  E:{2}", CrdSys, CrdNor, CrdEas), True)
                Next Idx
            End If
        End If
    End Sub

    Private Sub DocToBeDestroyed(sender As Object, e As DocumentCollectionEventArgs)

        'Clear our coordinates to ensure projects can save setups
        If Core.Application.DocumentManager.Count = 1 Then
            For Idx As Integer = 0 To CrdGrd.RowCount - 1
                CrdGrd.Item(1, Idx).Value = ""
                CrdGrd.Item(2, Idx).Value = ""
                CrdGrd.Item(3, Idx).Value = ""
            Next Idx
            Me.Enabled = False
        End If
    End Sub

    Private Sub HoverCallBack(sender As Object, e As PointMonitorEventArgs)
        Dim CrdNor As String = ""
        Dim CrdEas As String = ""
        Dim CrdAcc As String = ""

        'Enabled
        If SysEna.Checked And AppCommand.CurTrk.Visible Then
            Try
                ' Layout is suspended while every row is rewritten on each cursor move, and
                ' resumed on both the success and failure paths.
                CrdGrd.SuspendLayout()

                'Parse Values in Active Rows
                For Idx As Integer = 0 To CrdGrd.RowCount - 1
                    Dim CrdSys As String
                    Dim CrdTyp As String

                    CrdSys = CrdGrd.Item(0, Idx).Value
                    CrdTyp = CrdGrd.Rows(Idx).Tag

                    ' Row 0 shows raw drawing coordinates: Y in column 1 as northing, X in column
                    ' 2 as easting, Z in column 3.
                    If Idx = 0 Then
                        CrdGrd.Item(0, Idx).Value = IIf(DwgSys.Length > 0, DwgSys, "ACAD")
                        CrdGrd.Item(1, Idx).Value = e.Context.RawPoint.Y.ToString(FmtStr)
                        CrdGrd.Item(2, Idx).Value = e.Context.RawPoint.X.ToString(FmtStr)
                        CrdGrd.Item(3, Idx).Value = e.Context.RawPoint.Z.ToString(FmtStr)

                    Else
                        'Only when the drawing has a coordinate system
                        If DwgSys.Length > 0 Then
                            Dim SrcPnt As Point3d
                            Dim SysNam As String
                            Dim DstPnt As Point3d

                            'Transpose Values
                            SysNam = CrdGrd.Item(0, Idx).Value
                            SrcPnt = New Point3d(e.Context.RawPoint.X, e.Context.RawPoint.Y, e.Context.RawPoint.Z)
                            DstPnt = TransformPoint(DwgSys, SysNam, SrcPnt)

                            'Use DMS format if requested, and we have a Geographic Coordinate System
                            If CrdDms.Checked AndAlso CrdTyp = "G" Then
                                CrdEas = GenFormat.FmtLongitude(DstPnt.X, GenStrings.ToInteger(CrdDec.Text))
                                CrdNor = GenFormat.FmtLatitude(DstPnt.Y, GenStrings.ToInteger(CrdDec.Text))
                            Else
                                CrdEas = Format(DstPnt.X, FmtStr)
                                CrdNor = Format(DstPnt.Y, FmtStr)
                            End If

                            'Local Z, as we don't have Z from pick on screen
                            CrdAcc = Format(DstPnt.Z, FmtStr)
                        End If

                        CrdGrd.Item(1, Idx).Value = CrdNor
                        CrdGrd.Item(2, Idx).Value = CrdEas
                        CrdGrd.Item(3, Idx).Value = CrdAcc
                    End If

                Next Idx
                CrdGrd.ResumeLayout()
                CrdGrd.CurrentCell = Nothing
            Catch ex As Exception
                ' Any transform failure blanks all coordinate columns for this move rather than
                ' leaving a mix of fresh and stale values; the next cursor move tries again.
                Debug.Print(ex.Message)
                For Idx As Integer = 0 To CrdGrd.RowCount - 1
                    CrdGrd.Item(1, Idx).Value = ""
                    CrdGrd.Item(2, Idx).Value = ""
                    CrdGrd.Item(3, Idx).Value = ""
                Next Idx
                CrdGrd.ResumeLayout()
            End Try
        End If
    End Sub

End Class
