' Lets the user choose a coordinate system. Picking a category fills a grid of systems, a unit
' list filters that grid, and the selected row's details are shown with its geographic extent
' drawn as a rectangle over a world vector map. The chosen code travels through PasVal both ways:
' Shown reads it to preselect a category and row, Accept writes the current row's code into it,
' and Cancel clears it. IsInit keeps the list and grid handlers quiet until Load finishes and
' while the grid is being refilled. Closing writes the form geometry, splitter width and category
' to the registry, and Load restores all of these except the category.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class ComSysSelect

    ''' <summary>
    ''' Starts True so that events raised during designer setup and Load are ignored.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Used as the registry section for saved layout and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SupSysSel"

    ''' <summary>
    ''' World outline loaded next to the application folder and drawn behind each system's extent.
    ''' </summary>
    Private VecFil As String = My.Application.Info.DirectoryPath & "\WorldLL.vec"

    Private Sub Accept_Click(sender As Object, e As System.EventArgs) Handles Accept.Click
        ' With an empty grid, PasVal keeps whatever it held when the form opened.
        If WrkGrd.RowCount > 0 Then
            PasVal.Text = CType(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value, String)
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As System.EventArgs) Handles Cancel.Click
        ' An empty PasVal after closing means nothing was chosen.
        PasVal.Text = ""
        Me.Close()
    End Sub

    Private Sub CatLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CatLst.SelectedIndexChanged
        If Not IsInit Then
            If CatLst.SelectedIndex > -1 Then

                ' The unit list is rebuilt from this category's units, and the blank first entry
                ' means no filter.
                UniLst.Items.Clear()
                UniLst.Items.Add("")

                WrkGrd.SuspendLayout()
                WrkGrd.Rows.Clear()

                ' Auto sizing is off while rows are added; the columns are sized once afterwards
                ' and the description column takes the remaining width.
                For I As Integer = 0 To WrkGrd.ColumnCount - 1
                    WrkGrd.Columns(I).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Next

                ' Set again so the row adds below don't fire SelectionChanged once per row; the
                ' detail panel is refreshed by the single explicit call after the fill.
                IsInit = True

                Dim Recs As List(Of Project.PrjDatRec) = Project.Systems(CatLst.Text)
                For Each Rec As Project.PrjDatRec In Recs
                    Dim Index As Integer = WrkGrd.Rows.Add(Rec.AutCod, Rec.EpsCod, Rec.DesStr)
                    Dim Unit As String = SupExtUnits.UnitName(Rec.UniVal)
                    ' Units are uppercased so they compare equal in the unit filter; a row whose
                    ' unit name isn't valid keeps a null Tag, so any nonblank filter hides it.
                    Unit = Unit.ToUpper
                    If DotNetSupp.GenStrings.IsValid(Unit) Then
                        WrkGrd.Rows(Index).Tag = Unit
                        If Not UniLst.Items.Contains(Unit) Then
                            UniLst.Items.Add(Unit)
                        End If
                    End If
                Next

                IsInit = False

                WrkGrd.AutoResizeColumns()
                WrkGrd.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                WrkGrd.Rows(0).Selected = True
                WrkGrd.ResumeLayout()
                ' Sorts ascending on the code column after the fill.
                DotNetSupp.GenDataGrid.Sort(WrkGrd, 0, "A")

                WrkGrd_SelectionChanged(Nothing, Nothing)

            End If
        End If

        ' Focus moves to the grid even when IsInit has suppressed the refill.
        WrkGrd.Focus()

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Each value is stored under the MapWorks key and the ObjKey section, with the same names
        ' Load reads back.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmTop", Me.Top)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmLft", Me.Left)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmWid", Me.Width)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FrmHgt", Me.Height)

        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", Me.SplCon.Panel1.Width)

        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "LstCat", Me.CatLst.Text)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' When no value is stored, the current designer value is used instead.
        Me.Left = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmLft", Me.Left)
        Me.Top = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmTop", Me.Top)
        Me.Width = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmWid", Me.Width)
        Me.Height = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FrmHgt", Me.Height)

        ' The Panel1 width saved on closing becomes the splitter distance.
        Me.SplCon.SplitterDistance = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", Me.SplCon.Panel1.Width)

        Me.CatLst.Items.AddRange(Project.Categories.ToArray)
        Me.UniLst.Items.AddRange(New String() {"FOOT", "METER"})

        ' From here on, the category and grid handlers respond to changes.
        Me.IsInit = False

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown

        ' Pending messages are processed so the form paints before the vector file is loaded.
        DotNetSupp.GenSystem.DoEvents()
        DotNetSupp.GenPanel.ClearAll(Me.DwgVue)
        DotNetSupp.GenPanel.LoadVectors(Me.DwgVue, VecFil)
        DotNetSupp.GenPanel.RedrawAll(Me.DwgVue)

        If DotNetSupp.GenStrings.IsValid(Me.PasVal.Text) Then
            ' Setting the category text raises CatLst_SelectedIndexChanged, which fills the grid,
            ' so the loop below searches the new rows for the incoming code.
            CatLst.Text = Project.FindCategory(Me.PasVal.Text)
            For I As Integer = 0 To WrkGrd.RowCount - 1
                ' The first matching row becomes the current cell, is selected and is scrolled to
                ' the top.
                If WrkGrd.Rows(I).Cells(0).Value = Me.PasVal.Text Then
                    WrkGrd.CurrentCell = WrkGrd.Item(0, I)
                    WrkGrd.Rows(I).Selected = True
                    WrkGrd.FirstDisplayedScrollingRowIndex = I
                    Exit For
                End If
            Next
        End If

        DotNetSupp.GenSystem.DoEvents()

    End Sub

    Private Sub WrkGrd_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles WrkGrd.SelectionChanged

        If Not IsInit Then

            If WrkGrd.CurrentCell IsNot Nothing Then

                ' Column 0 holds the AutCod that keys the Project lookups.
                Dim Key As String = CType(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value, String)
                Dim Rec As Project.PrjDatRec = Project.SystemDetails(Key)
                Me.SysNam.Text = Rec.AutCod
                Me.SysNum.Text = Rec.EpsCod
                Me.SysRef.Text = Rec.SysRef

                ' Geographic corners store latitude in Y and longitude in X.
                Me.LatMin.Text = DotNetSupp.GenFormat.FmtDmsAng(Rec.GeoMin.Y, 0)
                Me.LonMin.Text = DotNetSupp.GenFormat.FmtDmsAng(Rec.GeoMin.X, 0)
                Me.LatMax.Text = DotNetSupp.GenFormat.FmtDmsAng(Rec.GeoMax.Y, 0)
                Me.LonMax.Text = DotNetSupp.GenFormat.FmtDmsAng(Rec.GeoMax.X, 0)

                ' Any nonzero value means projected extents are stored. When all four are zero, the
                ' extents are derived from the geographic corners.
                If Rec.CrdMin.Y <> 0 OrElse Rec.CrdMax.Y <> 0 OrElse Rec.CrdMin.X <> 0 OrElse Rec.CrdMax.X <> 0 Then
                    Me.NorMin.Text = Rec.CrdMin.Y.ToString("n0")
                    Me.EasMin.Text = Rec.CrdMin.X.ToString("n0")
                    Me.NorMax.Text = Rec.CrdMax.Y.ToString("n0")
                    Me.EasMax.Text = Rec.CrdMax.X.ToString("n0")
                Else
                    ' The transform runs inside a transaction on the active database. Type P
                    ' transforms both corners from LL84 into the selected system, and type G shows
                    ' the geographic corners unchanged. Any other type leaves both points at the
                    ' Point3d default origin, so zeros are shown.
                    Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        Dim GeoMin As Point3d = New Point3d(Rec.GeoMin.X, Rec.GeoMin.Y, 0.0)
                        Dim GeoMax As Point3d = New Point3d(Rec.GeoMax.X, Rec.GeoMax.Y, 0.0)
                        Dim CrdMin As Point3d
                        Dim CrdMax As Point3d
                        If Rec.SysTyp = "P" Then
                            CrdMin = Project.TransformPoint("LL84", Key, GeoMin)
                            CrdMax = Project.TransformPoint("LL84", Key, GeoMax)
                        ElseIf Rec.SysTyp = "G" Then
                            CrdMin = GeoMin
                            CrdMax = GeoMax
                        End If
                        Me.NorMin.Text = CrdMin.Y.ToString("n0")
                        Me.EasMin.Text = CrdMin.X.ToString("n0")
                        Me.NorMax.Text = CrdMax.Y.ToString("n0")
                        Me.EasMax.Text = CrdMax.X.ToString("n0")
                        TR.Commit()
                    End Using

                End If

                Me.DesVal.Text = Rec.DesStr

                ' Outline and fill share the system caption colour and differ only in the leading
                ' value, 255 or 75; for a colour of 185,209,234 they give "255,185,209,234" and
                ' "75,185,209,234".
                Dim Clr As Color = SystemColors.GradientActiveCaption
                Dim Ornt As String = "255," & Clr.R & "," & Clr.G & "," & Clr.B
                Dim Fill As String = "75," & Clr.R & "," & Clr.G & "," & Clr.B

                DotNetSupp.GenPanel.ClearOverlays(DwgVue)
                ' The view window is padded by one unit on every side; an extent from (-10,35) to
                ' (5,50) gives a window from (-11,34) to (6,51).
                DotNetSupp.GenPanel.SetWindow(DwgVue, Rec.GeoMin.X - 1.0, Rec.GeoMin.Y - 1.0, Rec.GeoMax.X + 1.0, Rec.GeoMax.Y + 1.0)
                ' Pipe-delimited rectangle overlay: the R tag, then min X, min Y, max X and max Y,
                ' then the outline and fill colour strings.
                DotNetSupp.GenPanel.AddOverlay(DwgVue, "R|" & Rec.GeoMin.X & "|" & Rec.GeoMin.Y & "|" & Rec.GeoMax.X & "|" & Rec.GeoMax.Y & "|" & Ornt & "|" & Fill)
                DotNetSupp.GenPanel.RedrawAll(DwgVue)

            End If

        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub UniLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles UniLst.SelectedIndexChanged
        If CatLst.SelectedIndex > -1 Then
            WrkGrd.SuspendLayout()
            Dim FstRow As Integer = -1
            If DotNetSupp.GenStrings.IsValid(UniLst.Text) Then
                For I As Integer = 0 To WrkGrd.RowCount - 1
                    ' Tag holds the uppercased unit set during the category fill, so only rows of
                    ' the chosen unit stay visible; FstRow records the first such row for
                    ' scrolling and selection.
                    WrkGrd.Rows(I).Visible = (WrkGrd.Rows(I).Tag = UniLst.Text)
                    If FstRow = -1 Then
                        If WrkGrd.Rows(I).Visible Then FstRow = I
                    End If
                Next
            Else
                ' A blank unit shows every row and returns to the top of the grid.
                For I As Integer = 0 To WrkGrd.RowCount - 1
                    WrkGrd.Rows(I).Visible = True
                Next
                FstRow = 0
            End If
            WrkGrd.FirstDisplayedScrollingRowIndex = FstRow
            WrkGrd.Rows(FstRow).Selected = True
            WrkGrd.ResumeLayout()
        Else
            ' With no category there are no rows to filter, so the unit choice is reset.
            UniLst.SelectedIndex = -1
        End If
    End Sub

    Private Sub WktSho_Click(sender As Object, e As System.EventArgs) Handles WktSho.Click

        If WrkGrd.CurrentCell Is Nothing Then Exit Sub
        ' Looks up the WKT text for the current row's code.
        Dim Wkt As String = Project.WktInfo(CType(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value, String))

        If DotNetSupp.GenStrings.IsValid(Wkt) Then

            ' The same temp file name is overwritten on each click and opened with whatever
            ' program the system associates with .txt.
            Dim FulNam As String = IO.Path.GetTempPath & "tempfile.txt"
            IO.File.WriteAllText(FulNam, Wkt)
            Diagnostics.Process.Start(FulNam)

        End If

    End Sub

    Private Sub XmlSho_Click(sender As Object, e As System.EventArgs) Handles XmlSho.Click

        If WrkGrd.CurrentCell Is Nothing Then Exit Sub
        Dim Xml As String = Project.XmlInfo(CType(WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Cells(0).Value, String))

        If DotNetSupp.GenStrings.IsValid(Xml) Then

            Dim FulNam As String = IO.Path.GetTempPath & "tempfile.xml"
            IO.File.WriteAllText(FulNam, Xml)
            ' The path is wrapped in quotes so that a temp folder containing spaces reaches the
            ' browser as a single argument.
            Diagnostics.Process.Start("iexplore.exe", """" & FulNam & """")

        End If

    End Sub

End Class
