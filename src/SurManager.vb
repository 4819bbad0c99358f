Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' This dialog lists the drawing's surfaces with their statistics, and imports, attaches, exports,
''' renames, removes and shows them through the Surfaces module.
''' </summary>
Public Class SurManager

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "SurManDia"

    ' List Management
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Refills the surface list from the drawing: name, TIN or GRID, and whether the data is in
    ''' the drawing (EMB) or in a linked file (LNK).
    ''' </summary>
    Private Sub ListUpdate()

        SurGrd.SuspendLayout()
        SurGrd.Rows.Clear()
        PrpGrd.Rows.Clear()

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each SurKvp As KeyValuePair(Of String, String) In Surfaces.GetNameDict
                Dim KeyNam As String = Surfaces.KeyName(SurKvp.Key)
                Dim StoTyp As String = IIf(KeyNam.EndsWith("LNK"), "Linked", "Drawing")
                SurGrd.Rows.Add(New Object() {SurKvp.Key, SurKvp.Value, StoTyp})
            Next
            Trans.Commit()
        End Using

        SurGrd.ResumeLayout()
        SurGrd_CurrentCellChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' The name of the surface on the current row, or an empty string when no row is current.
    ''' </summary>
    Private Function SurfaceName() As String

        SurfaceName = ""
        If SurGrd.CurrentCell IsNot Nothing Then
            SurfaceName = System.Convert.ToString(SurGrd.Item(0, SurGrd.CurrentCell.RowIndex).Value)
        End If

    End Function

    ''' <summary>
    ''' The type (TIN or GRID) of the surface on the current row.
    ''' </summary>
    Private Function SurfaceType() As String

        SurfaceType = ""
        If SurGrd.CurrentCell IsNot Nothing Then
            SurfaceType = System.Convert.ToString(SurGrd.Item(1, SurGrd.CurrentCell.RowIndex).Value)
        End If

    End Function

    ''' <summary>
    ''' The file dialog filter of every surface file the Surfaces module reads, TIN and grid.
    ''' </summary>
    Private Function ImportFilter() As String

        Return GenSystem.ExtFilters(TinSupport.TinImportFilters) & "|" & GenSystem.ExtFilters(GridSupport.GrdImportFilters)

    End Function

    ' Form Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Cancel_Click(sender As Object, e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.SplitterDistance)

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        HorSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Height * 0.5)

        ListUpdate()

        Me.KeyPreview = True

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    ' Surface Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SurAtt_Click(sender As Object, e As System.EventArgs) Handles SurAtt.Click

        Using OpnDia As New OpenFileDialog
            OpnDia.Filter = ImportFilter()
            OpnDia.Multiselect = True
            OpnDia.Title = "Select Surface Files to Attach"
            If OpnDia.ShowDialog() = DialogResult.OK Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' A file whose name is already a surface is refused by Attach.
                    For Each FilNam As String In OpnDia.FileNames
                        If Not Surfaces.Attach(FilNam) Then EchoString(ActEdt, "DS> Error Attaching (" & FilNam & ")", True)
                    Next
                    Trans.Commit()
                End Using
                ListUpdate()
            End If
        End Using

    End Sub

    Private Sub SurDel_Click(sender As Object, e As System.EventArgs) Handles SurDel.Click

        Dim SurNam As String = SurfaceName()

        If SurNam.Length > 0 Then
            If MsgBox("Remove Surface [" & SurNam & "]?", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    If Not Surfaces.Remove(SurNam) Then EchoString(ActEdt, "DS> Error Removing Surface [" & SurNam & "]", True)
                    ' The module keeps the last surface loaded; it must not outlive its entry.
                    Surfaces.Deactivate()
                    Trans.Commit()
                End Using
                ListUpdate()
            End If
        End If

    End Sub

    Private Sub SurExp_Click(sender As Object, e As System.EventArgs) Handles SurExp.Click

        Dim SurNam As String = SurfaceName()

        If SurNam.Length > 0 Then
            ' A surface is written in a format of its own kind: TIN formats for a TIN, grid
            ' formats for a grid.
            Dim FltLst As List(Of String) = IIf(SurfaceType() = "GRID", GridSupport.GrdExportFilters, TinSupport.TinExportFilters)
            Using SavDia As New SaveFileDialog
                SavDia.Filter = GenSystem.ExtFilters(FltLst)
                SavDia.FileName = SurNam
                SavDia.Title = "Specify Export File"
                If SavDia.ShowDialog() = DialogResult.OK Then
                    ' The grid variant (Carlson, Surfer ASCII or binary) comes from the filter
                    ' chosen, since they share an extension.
                    Dim OutOpt As Integer = 0
                    If SurfaceType() = "GRID" Then OutOpt = GridSupport.GrdOutputOption(FltLst(SavDia.FilterIndex - 1))
                    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                        If Surfaces.Export(SurNam, SavDia.FileName, OutOpt) Then
                            EchoString(ActEdt, "DS> Surface [" & SurNam & "] Exported to (" & SavDia.FileName & ")", True)
                        Else
                            EchoString(ActEdt, "DS> Error Exporting (" & SurNam & ")", True)
                        End If
                        Trans.Commit()
                    End Using
                End If
            End Using
        End If

    End Sub

    Private Sub SurGrd_CurrentCellChanged(sender As Object, e As System.EventArgs) Handles SurGrd.CurrentCellChanged

        PrpGrd.Rows.Clear()

        Dim SurNam As String = SurfaceName()

        If SurNam.Length > 0 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each PrpKvp As KeyValuePair(Of String, String) In Surfaces.GetStatDict(Surfaces.GetObjectId(SurNam))
                    PrpGrd.Rows.Add(New Object() {PrpKvp.Key, PrpKvp.Value})
                Next
                Trans.Commit()
            End Using
        End If

    End Sub

    Private Sub SurImp_Click(sender As Object, e As System.EventArgs) Handles SurImp.Click

        Using OpnDia As New OpenFileDialog
            OpnDia.Filter = ImportFilter()
            OpnDia.Multiselect = True
            OpnDia.Title = "Select Surface Files to Import"
            If OpnDia.ShowDialog() = DialogResult.OK Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' Each file becomes a surface named after it, in upper case.
                    For Each FilNam As String In OpnDia.FileNames
                        If Not Surfaces.Import(FilNam) Then EchoString(ActEdt, "DS> Error Importing (" & FilNam & ")", True)
                    Next
                    Trans.Commit()
                End Using
                ListUpdate()
            End If
        End Using

    End Sub

    Private Sub SurRen_Click(sender As Object, e As System.EventArgs) Handles SurRen.Click

        Dim NamOld As String = SurfaceName()

        If NamOld.Length > 0 Then
            Dim NamNew As String = InputBox("Enter a new name for this surface.", "Rename Surface", NamOld)
            If GenStrings.IsValid(NamNew) AndAlso NamNew <> NamOld Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' Rename refuses a name that is already used, ignoring case.
                    If Not Surfaces.Rename(NamOld, NamNew) Then
                        MsgBox("Surface Rename Failed!", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    Surfaces.Deactivate()
                    Trans.Commit()
                End Using
                ListUpdate()
            End If
        End If

    End Sub

    Private Sub SurSho_Click(sender As Object, e As System.EventArgs) Handles SurSho.Click

        Dim SurNam As String = SurfaceName()

        If SurNam.Length > 0 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' The view is zoomed to the surface's plan extents with a tenth to spare.
                Dim StaDic As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(SurNam))
                If StaDic.ContainsKey("MinEasting") AndAlso StaDic.ContainsKey("MaxNorthing") Then
                    Dim MinPnt As New Point3d(ToDouble(StaDic("MinEasting")), ToDouble(StaDic("MinNorthing")), 0)
                    Dim MaxPnt As New Point3d(ToDouble(StaDic("MaxEasting")), ToDouble(StaDic("MaxNorthing")), 0)
                    ZoomWindow(ActEdt, MinPnt, MaxPnt, 0.1)
                End If
                Trans.Commit()
            End Using
        End If

    End Sub

End Class
