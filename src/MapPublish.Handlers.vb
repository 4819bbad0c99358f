' Event handlers for a publishing form that collects output choices (KML/KMZ file, HTML page, map
' options), layer or selection scope, colours, fonts and a per-block image table before output is
' written. MainForm_Load fills the font and layer lists, hides the tab headers and restores every
' control from registry values under "MapWorks" and ObjKey. MainForm_FormClosing writes the same
' values back under the same names, so the two lists must be kept in step. The checkbox handlers
' enable or disable dependent controls and rebuild the output file name. The grid buttons fill,
' export, save and load the KmlGrd block-to-image table, whose path is kept in KmlSet.
Imports Project = TorneTix.HelpSupport.Project
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Geometry
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataGridView
Imports DotNetSupp
Imports Registry = DotNetSupp.GenRegistry
Imports GIS_LEADER = TorneTix.GisConst.Leader
Imports GIS_OVERRIDE = TorneTix.GisConst.Override
Imports GIF_OVERRIDE = TorneTix.GisConst.FunInf.Override
Imports GAP_PUBLISH = TorneTix.GisAppColors.Publish

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    '|---------------------------------------------------------------------------------------------|
    '|  Cancel Button                                                                              |
    '|---------------------------------------------------------------------------------------------|

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        ' Closing here runs MainForm_FormClosing, so current settings are saved to the registry
        ' even on cancel.
        Me.Close()

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Color Change Button                                                                        |
    '|---------------------------------------------------------------------------------------------|

    Private Sub ColChg_Click(sender As Object, e As EventArgs) Handles HdrBak.Click, HdrFor.Click, FtrFor.Click, FtrBak.Click, IndFor.Click, IndBak.Click

        ' Every panel in the Handles list is a colour swatch, so the cast always succeeds; its
        ' BackColor is the stored colour itself and is saved as an ARGB integer on close.
        Dim ColChg As Panel = CType(sender, Panel)

        Using ColDlg As ColorDialog = New ColorDialog

            ' Opening the dialog in full mode shows the custom colour area, so any colour can be
            ' picked, not just the basic palette.
            ColDlg.FullOpen = True
            ' The dialog starts on the swatch's current colour.
            ColDlg.Color = ColChg.BackColor

            If (ColDlg.ShowDialog() = DialogResult.OK) Then
                ' On Cancel the swatch keeps its colour.
                ColChg.BackColor = ColDlg.Color
            End If


        End Using

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  File Select Button                                                                         |
    '|---------------------------------------------------------------------------------------------|

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click

        ' The filter follows the same rule OutOptionChanged uses for the extension, so the
        ' proposed name and the filter agree.
        Using SaveDia As New SaveFileDialog

            '  File Name to Save
            If (OutKml.Checked And KmlAsc.Checked) Then
                SaveDia.Filter = "Keyhole Markup Language Files (*.kml)|*.kml"
            ElseIf (OutKml.Checked And KmlZip.Checked) Then
                SaveDia.Filter = "Keyhole Markup Zipped Files (*.kmz)|*.kmz"
            Else
                SaveDia.Filter = "Hypertext Markup Language Files (*.htm)|*.htm"
            End If
            SaveDia.Title = "Specify Output File"
            ' The dialog is seeded with the name OutOptionChanged last built.
            SaveDia.FileName = FilNam.Text

            ' Check whether file has been specified, exit if specification is canceled
            If (SaveDia.ShowDialog() = DialogResult.OK) Then
                ' Only an OK result replaces the file name; cancelling leaves FilNam unchanged.
                FilNam.Text = SaveDia.FileName
            End If

        End Using

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Geometry Selection Button                                                                  |
    '|---------------------------------------------------------------------------------------------|

    Private Sub GeoSel_Click(sender As Object, e As EventArgs) Handles GeoSel.Click

        ' FormHide is called before the selection prompt and FormShow after it, in that order,
        ' around the prompt.
        FormHide(ActEdt(), Me, False)

        ' GetSelection prompts the user to pick objects in the active editor.
        Dim Res As PromptSelectionResult = ActEdt().GetSelection()

        If Res.Status = PromptStatus.OK Then
            ' A successful pick replaces the previous list rather than adding to it.
            OidLst = New List(Of ObjectId)(Res.Value.GetObjectIds)
        Else
            ' A cancelled or failed pick empties the list, so an earlier selection is not kept.
            OidLst.Clear()
        End If

        FormShow(ActEdt(), Me, False)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Enable / Disable Features                                                                  |
    '|---------------------------------------------------------------------------------------------|

    Private Sub GeoFillChecksChanged(sender As Object, e As EventArgs) Handles GeoFno.CheckedChanged, GeoFal.CheckedChanged, GeoFda.CheckedChanged

        ' The value spinner and its label are usable only while GeoFal is checked; GeoFno or
        ' GeoFda turn them off.
        GeoFpv.Enabled = GeoFal.Checked
        ' The handler is wired to all three fill options, so it runs on every CheckedChanged, for
        ' the option being unchecked as well as the one being checked; both calls give the same
        ' result.
        GeoFlb.Enabled = GeoFal.Checked

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Enable / Disable Organization Features                                                     |
    '|---------------------------------------------------------------------------------------------|

    Private Sub GeoOrganizeEvent(sender As Object, e As EventArgs) Handles GeoUsd.CheckedChanged, GeoUsl.CheckedChanged

        ' The layer list is only enabled with GeoUsl, and the pick button only with GeoUsd, so the
        ' user can choose layers or a selection set.
        GeoLay.Enabled = GeoUsl.Checked
        ' GeoSel_Click fills OidLst, so OidLst can only be replaced while GeoUsd is checked.
        GeoSel.Enabled = GeoUsd.Checked

    End Sub


    '|---------------------------------------------------------------------------------------------|
    '|  Google Map Browse Button                                                                   |
    '|---------------------------------------------------------------------------------------------|

    Private Sub GmpBro_Click(sender As Object, e As EventArgs) Handles GmpBro.Click

        ' Opens the API key documentation page in the default browser, as help for the GmpKey
        ' field.
        Process.Start("https://developers.google.com/maps/documentation/javascript/tutorial#api_key")

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Block Selection Button                                                                 |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlBlk_Click(sender As Object, e As EventArgs) Handles KmlBlk.Click

        ' ---
        ' Reset Variables
        ' ---
        Dim BlkLst As New Dictionary(Of String, String)

        ' ---
        ' Perform Function
        ' ---
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Block names become dictionary keys with empty values, the form SelectItem takes
            ' here.
            For Each key As String In BlockList(ActDbs, False, False)
                ' Dictionary.Add requires each key to be unique.
                BlkLst.Add(key, "")
            Next

        End Using

        ' An empty result means nothing was chosen, and the grid is left alone.
        Dim BlkSel As String = SelectItem("Select Block", BlkLst, False)

        ' When a name is returned, it goes into the BlkNam column of the current row.
        If BlkSel.Length > 0 Then
            If KmlGrd.CurrentCell Is Nothing Then
                ' With no current cell, one row is added first so there is a row to write the
                ' block name into.
                KmlGrd.Rows.Add(1)
            End If
            ' The row is taken from the current cell, so the block name replaces the BlkNam value
            ' of whatever row the user is on.
            KmlGrd.Item("BlkNam", KmlGrd.CurrentCell.RowIndex).Value = BlkSel
            ' Marking the cell dirty flags the programmatic change as an edit.
            KmlGrd.NotifyCurrentCellDirty(True)
        End If

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Grid Browse Button                                                                     |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlBro_Click(sender As Object, e As EventArgs) Handles KmlBro.Click

        ' ---
        ' Perform Function
        ' ---
        SupExtDataGrid.SendToBrowser(KmlGrd)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Grid Excel Button                                                                      |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlExl_Click(sender As Object, e As EventArgs) Handles KmlExl.Click

        ' ---
        ' Perform Function
        ' ---
        GenDataGrid.SendToExcel(KmlGrd, False)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Image File Selection Button                                                                |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlImg_Click(sender As Object, e As EventArgs) Handles KmlImg.Click

        Using OpnDia As New OpenFileDialog

            ' ---
            ' Reset Variables
            ' ---
            OpnDia.Filter = "Portable Network Graphics Files (*.png)|*.png"
            ' Only PNG files are offered.
            OpnDia.Title = "Select Image File"

            ' ---
            ' Perform Function
            ' ---
            If OpnDia.ShowDialog() = DialogResult.OK AndAlso KmlGrd.CurrentCell IsNot Nothing Then
                ' The image path is written only if a row is current, and always into the ImgFil
                ' column of that row.
                KmlGrd.Item("ImgFil", KmlGrd.CurrentCell.RowIndex).Value = OpnDia.FileName
                KmlGrd.NotifyCurrentCellDirty(True)
            End If

        End Using

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Link Type Selection Change                                                             |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlLinkOptionChange(sender As Object, e As EventArgs) Handles KmlEmb.CheckedChanged, KmlLnk.CheckedChanged

        ' The width and height fields and their labels only apply to the embed option; with the
        ' link option they are disabled.
        KmlWlb.Enabled = KmlEmb.Checked
        KmlWid.Enabled = KmlEmb.Checked
        KmlHlb.Enabled = KmlEmb.Checked
        KmlHgt.Enabled = KmlEmb.Checked

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML File Select Button                                                                     |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlOpn_Click(sender As Object, e As EventArgs) Handles KmlOpn.Click

        Using OpnDia As New OpenFileDialog

            ' ---
            ' Reset Variables
            ' ---
            OpnDia.Filter = "KML Settings (*.mks)|*.mks"
            OpnDia.Title = "Select Settings File"

            ' ---
            ' Perform Function
            ' ---
            If OpnDia.ShowDialog() = DialogResult.OK Then
                ' The chosen path is loaded into the form first and then kept in KmlSet.
                Dim LstFil As String = OpnDia.FileName
                LoadFile(LstFil)
                ' KmlSet is saved as LstSet on close and passed to LoadFile at the next load, so
                ' the last settings file opened here comes back automatically.
                KmlSet = LstFil
            End If

        End Using

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Grid Save Button                                                                       |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlSav_Click(sender As Object, e As EventArgs) Handles KmlSav.Click

        ' The last grid row is never written, so at least two rows are needed; with only one row,
        ' nothing is saved and a message is shown.
        If KmlGrd.RowCount > 1 Then

            Using SavFil As New SaveFileDialog

                ' ---
                ' Reset Variables
                ' ---
                SavFil.Filter = "MapPublish KML Settings (*.mks)|*.mks"
                SavFil.Title = "Specify Output File"
                ' With no overwrite prompt and a non-append StreamWriter, an existing file of the
                ' same name is replaced silently.
                SavFil.OverwritePrompt = False

                ' ---
                ' Perform Function
                ' ---
                If SavFil.ShowDialog() = DialogResult.OK Then
                    Dim SavNam As String = SavFil.FileName
                    ' Encoding.Default writes in the system's ANSI code page.
                    Using SavWrt As New IO.StreamWriter(SavNam, False, System.Text.Encoding.Default)
                        ' First line: FilKey followed by the format number 1.0.
                        SavWrt.WriteLine(FilKey & " 1.0")
                        ' Second line: the count of data rows, one less than RowCount because the
                        ' last row is skipped; with RowCount 4 this writes 3.
                        SavWrt.WriteLine(KmlGrd.RowCount - 1)
                        ' Rows 0 to RowCount - 2 are written, matching the count above; with
                        ' RowCount 4 that is rows 0, 1 and 2.
                        For Row As Integer = 0 To KmlGrd.RowCount - 2
                            ' Each row becomes one line of four fields,
                            ' BlkNam¦ImgFil¦ImgScl¦ImgCol, split by the broken-bar character.
                            Dim OutStr As String = ""
                            ' Concatenating a cell with no value adds an empty string, so empty
                            ' cells still give four fields on the line.
                            OutStr &= KmlGrd.Item("BlkNam", Row).Value
                            OutStr += "¦"
                            OutStr &= KmlGrd.Item("ImgFil", Row).Value
                            OutStr += "¦"
                            OutStr &= KmlGrd.Item("ImgScl", Row).Value
                            OutStr += "¦"
                            OutStr &= KmlGrd.Item("ImgCol", Row).Value
                            ' For a block with no image fields set, the line would be the block
                            ' name followed by three separators.
                            SavWrt.WriteLine(OutStr)
                        Next
                        ' The Using block also disposes the writer, which flushes and closes the
                        ' file.
                        SavWrt.Close()
                    End Using
                End If

            End Using

        Else
            ' Shown when the grid has one row or none.
            MsgBox("Nothing To Process")
        End If

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Grid in Table Button                                                                   |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlTbl_Click(sender As Object, e As EventArgs) Handles KmlTbl.Click

        ' ---
        ' Perform Function
        ' ---
        SendToTable(KmlGrd)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  KML Grid in Word Button                                                                    |
    '|---------------------------------------------------------------------------------------------|

    Private Sub KmlWrd_Click(sender As Object, e As EventArgs) Handles KmlWrd.Click

        ' ---
        ' Perform Function
        ' ---
        GenDataGrid.SendToWord(KmlGrd, False)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Select All / Select None Buttons                                                           |
    '|---------------------------------------------------------------------------------------------|

    Private Sub LayAllNonClick(sender As Object, e As EventArgs) Handles LayAll.Click, LayNon.Click

        ' ---
        ' Perform Function
        ' ---
        For Lay As Integer = 0 To GeoLay.Items.Count - 1
            ' The same handler serves both buttons: the All button selects every layer, and the
            ' None button clears them all.
            GeoLay.SetSelected(Lay, (sender Is LayAll))
        Next

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Store Leader Override Check Changes                                                        |
    '|---------------------------------------------------------------------------------------------|

    Private Sub LeaBak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LeaBak.SelectedIndexChanged

        ' A change of the LeaBak choice runs UpdateCheck and then UpdateRange, the same two calls
        ' in the same order as a cell change in LeaOvl.
        UpdateCheck()
        ' UpdateRange is called after UpdateCheck in both handlers.
        UpdateRange()

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Update Leader Override                                                                     |
    '|---------------------------------------------------------------------------------------------|

    Private Sub LeaOvl_CurrentCellChanged(sender As Object, e As EventArgs) Handles LeaOvl.CurrentCellChanged

        ' Runs whenever the current cell in LeaOvl moves, so the two updates follow the selected
        ' row.
        UpdateCheck()
        ' Same order as in LeaBak_SelectedIndexChanged.
        UpdateRange()

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Store Leader Override Check Changes                                                        |
    '|---------------------------------------------------------------------------------------------|

    Private Sub LeaOvl_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles LeaOvl.CurrentCellDirtyStateChanged

        ' A checkbox edit is committed straight away instead of when the cell is left, so the cell
        ' value changes on the click itself; other column types keep normal edit-then-commit
        ' behaviour.
        If (LeaOvl.IsCurrentCellDirty() AndAlso LeaOvl.Columns(LeaOvl.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell))) Then
            ' The CurrentCell check needs the dirty test first; AndAlso skips the column lookup
            ' when the cell is not dirty.
            LeaOvl.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Form Close Event                                                                           |
    '|---------------------------------------------------------------------------------------------|

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' ---
        ' Save Back Ground Settings
        ' ---
        Registry.RegPutValue("MapWorks", ObjKey, "OutKml", OutKml.Checked)
        ' Each value is written under the same name MainForm_Load reads, so a new setting must be
        ' added in both places.
        Registry.RegPutValue("MapWorks", ObjKey, "OutLea", OutLea.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "OutGmp", OutGmp.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GmpKey", GmpKey.Text)
        ' The map option is stored by index, so reordering GmpOpt items changes what a saved value
        ' restores.
        Registry.RegPutValue("MapWorks", ObjKey, "GmpOpt", GmpOpt.SelectedIndex)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoUsd", GeoUsd.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoUsl", GeoUsl.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoEdg", GeoEdg.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoFno", GeoFno.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoFal", GeoFal.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "GeoFda", GeoFda.Checked)
        ' Numeric controls save their Value.
        Registry.RegPutValue("MapWorks", ObjKey, "GeoFpv", GeoFpv.Value)
        Registry.RegPutValue("MapWorks", ObjKey, "ColAdj", ColAdj.Value)
        Registry.RegPutValue("MapWorks", ObjKey, "LinWid", LinWid.Value)
        ' LeaBak saves its Text, not its index, and is restored by text.
        Registry.RegPutValue("MapWorks", ObjKey, "LeaBak", LeaBak.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "FntNam", FntNam.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "FntSiz", FntSiz.Text)
        ' Colours are saved as ARGB integers and rebuilt with Color.FromArgb on load.
        Registry.RegPutValue("MapWorks", ObjKey, "FtrBak", FtrBak.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "FtrFor", FtrFor.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "FtrHgt", FtrHgt.Value)
        Registry.RegPutValue("MapWorks", ObjKey, "FtrTxt", FtrTxt.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "HdrBak", HdrBak.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "HdrFor", HdrFor.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "HdrHgt", HdrHgt.Value)
        Registry.RegPutValue("MapWorks", ObjKey, "HdrTxt", HdrTxt.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "IndBak", IndBak.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "IndFor", IndFor.BackColor.ToArgb)
        Registry.RegPutValue("MapWorks", ObjKey, "IndWid", IndWid.Value)
        ' Zoom and size fields are saved as text exactly as typed.
        Registry.RegPutValue("MapWorks", ObjKey, "IndZom", IndZom.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "ShoNow", ShoNow.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "ZomIni", ZomIni.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlLnk", KmlLnk.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlEmb", KmlEmb.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlWid", KmlWid.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlHgt", KmlHgt.Text)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlAsc", KmlAsc.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlZip", KmlZip.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlPrp", KmlPrp.Checked)
        Registry.RegPutValue("MapWorks", ObjKey, "KmlNod", KmlNod.Checked)
        ' KmlSet holds the path of the last settings file opened, stored as LstSet.
        Registry.RegPutValue("MapWorks", ObjKey, "LstSet", KmlSet)

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Form Key Down Event                                                                        |
    '|---------------------------------------------------------------------------------------------|

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' |--- If it is escape then close
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Form Load Event                                                                            |
    '|---------------------------------------------------------------------------------------------|

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' |--- Dark theme? Set it
        If DarkTheme(ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppUseBlu)

        ' |--- Prefix Form Title With Application Name Outside of Testing
        If Not (Debugger.IsAttached = True) Then Me.Text = "MapWorks " & Me.Text
        ' OrgCap keeps the title with the prefix applied, so later title changes can be built from
        ' it.
        OrgCap = Me.Text
        ' The " - Begin" suffix is added to that base.
        Me.Text = OrgCap & " - Begin"

        ' ---
        ' Setup Font Names (Required)
        ' ---
        For Each ffam In FontFamily.Families
            ' Every installed font family is listed before the saved FntNam text is restored
            ' further down.
            FntNam.Items.Add(ffam.Name)
        Next

        ' ---
        ' Setup Layers
        ' ---
        BuildAllLayers()


        ' ---
        ' Remove Tabs (Cannot Be Done in Designer)
        ' ---
        TabCon.ItemSize = New Size(0, 1)
        ' A fixed size of width 0 and height 1 makes the tab headers too small to see, so pages
        ' are switched in code only.
        TabCon.SizeMode = TabSizeMode.Fixed

        ' ---
        ' Load Back Ground Settings
        ' ---
        OutKml.Checked = Registry.RegGetValue("MapWorks", ObjKey, "OutKml", False)
        ' Setting Checked here fires the CheckedChanged handlers, so OutOptionChanged and the
        ' enable handlers run during load and FilNam is set from the restored output options.
        OutLea.Checked = Registry.RegGetValue("MapWorks", ObjKey, "OutLea", True)
        OutGmp.Checked = Registry.RegGetValue("MapWorks", ObjKey, "OutGmp", False)
        GmpKey.Text = Registry.RegGetValue("MapWorks", ObjKey, "GmpKey", "")
        ' The stored index must be valid for GmpOpt's items.
        GmpOpt.SelectedIndex = Registry.RegGetValue("MapWorks", ObjKey, "GmpOpt", 0)
        GeoUsd.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoUsd", False)
        GeoUsl.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoUsl", True)
        GeoEdg.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoEdg", False)
        GeoFno.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoFno", True)
        GeoFal.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoFal", False)
        GeoFda.Checked = Registry.RegGetValue("MapWorks", ObjKey, "GeoFda", False)
        ' When no value is stored, the default given as the last argument is used: 50 for the fill
        ' value, 1 for colour adjust and line width.
        GeoFpv.Value = Registry.RegGetValue("MapWorks", ObjKey, "GeoFpv", 50.0)
        ColAdj.Value = Registry.RegGetValue("MapWorks", ObjKey, "ColAdj", 1.0)
        LinWid.Value = Registry.RegGetValue("MapWorks", ObjKey, "LinWid", 1.0)
        LeaBak.Text = Registry.RegGetValue("MapWorks", ObjKey, "LeaBak", "<None>")
        FntNam.Text = Registry.RegGetValue("MapWorks", ObjKey, "FntNam", "Arial")
        FntSiz.Text = Registry.RegGetValue("MapWorks", ObjKey, "FntSiz", "12pt")
        ' A missing colour value falls back to the swatch's current colour, so on first run the
        ' designer colour is kept.
        FtrBak.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "FtrBak", FtrBak.BackColor.ToArgb))
        FtrFor.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "FtrFor", FtrFor.BackColor.ToArgb))
        FtrHgt.Value = Registry.RegGetValue("MapWorks", ObjKey, "FtrHgt", 30)
        FtrTxt.Text = Registry.RegGetValue("MapWorks", ObjKey, "FtrTxt", "")
        HdrBak.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "HdrBak", HdrBak.BackColor.ToArgb))
        HdrFor.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "HdrFor", HdrFor.BackColor.ToArgb))
        HdrHgt.Value = Registry.RegGetValue("MapWorks", ObjKey, "HdrHgt", 50)
        ' The default header text holds {FileName} and {LongDate} placeholders in HTML markup.
        HdrTxt.Text = Registry.RegGetValue("MapWorks", ObjKey, "HdrTxt", "<b>{FileName}</b><br>{LongDate}")
        IndBak.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "IndBak", IndBak.BackColor.ToArgb))
        IndFor.BackColor = Color.FromArgb(Registry.RegGetValue("MapWorks", ObjKey, "IndFor", IndFor.BackColor.ToArgb))
        IndWid.Value = Registry.RegGetValue("MapWorks", ObjKey, "IndWid", 10)
        IndZom.Text = Registry.RegGetValue("MapWorks", ObjKey, "IndZom", "18")
        ShoNow.Checked = Registry.RegGetValue("MapWorks", ObjKey, "ShoNow", True)
        ZomIni.Text = Registry.RegGetValue("MapWorks", ObjKey, "ZomIni", "16")
        KmlLnk.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlLnk", True)
        KmlEmb.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlEmb", False)
        KmlWid.Text = Registry.RegGetValue("MapWorks", ObjKey, "KmlWid", "640")
        KmlHgt.Text = Registry.RegGetValue("MapWorks", ObjKey, "KmlHgt", "480")
        KmlAsc.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlAsc", True)
        KmlZip.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlZip", False)
        KmlPrp.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlPrp", True)
        KmlNod.Checked = Registry.RegGetValue("MapWorks", ObjKey, "KmlNod", False)
        ' The saved path of the last settings file opened.
        KmlSet = Registry.RegGetValue("MapWorks", ObjKey, "LstSet", "")

        ' The settings file is loaded after all registry values, so its contents take effect last.
        LoadFile(KmlSet)

        ' |--- Setup Grid Configuration by Layer
        Using Tr As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Layers come from LayerVisDictionary inside a read transaction, sorted by name.
            Dim LayLst As SortedDictionary(Of String, Boolean) = LayerVisDictionary(ActDbs, True)
            ' |--- Assemble Grid
            For Each Lay As KeyValuePair(Of String, Boolean) In LayLst
                ' Each layer is added in sorted order and selected according to its Boolean value.
                Dim LayIdx As Integer = GeoLay.Items.Add(Lay.Key)
                ' Add returns the new item's index, which is used to set its selection.
                GeoLay.SetSelected(LayIdx, Lay.Value)
            Next
        End Using

        ' ---
        ' Support Configuration
        ' ---
        DwgCod = Project.DwgCodeGet

        ' ---
        ' Function Configuration
        ' ---
        KeyPreview = True

        ' ---
        ' Initialization Complete
        ' ---
        IsInit = False

    End Sub

    '|---------------------------------------------------------------------------------------------|
    '|  Change Filename Based on Output Options Selected                                           |
    '|---------------------------------------------------------------------------------------------|

    Private Sub OutOptionChanged(sender As Object, e As EventArgs) Handles OutKml.CheckedChanged, OutGmp.CheckedChanged, OutLea.CheckedChanged, KmlAsc.CheckedChanged, KmlZip.CheckedChanged

        ' ---
        ' Update Google Map Fields
        ' ---
        GmpLb1.Enabled = OutGmp.Checked
        ' The key field, its browse button, labels and option list are usable only while OutGmp is
        ' checked.
        GmpKey.Enabled = OutGmp.Checked
        GmpBro.Enabled = OutGmp.Checked
        GmpLb2.Enabled = OutGmp.Checked
        GmpOpt.Enabled = OutGmp.Checked

        ' ---
        ' Update File Name Based on Options
        ' ---
        If OutKml.Checked Then
            ' The name always follows the drawing's full path with its extension replaced; for
            ' Site.dwg with OutKml and KmlAsc checked this gives Site.kml, with KmlZip checked
            ' instead Site.kmz, and without OutKml Site.htm.
            FilNam.Text = IO.Path.ChangeExtension(DwgFull(ActEdt), "." & IIf((KmlAsc.Checked), "kml", "kmz"))
        Else
            ' Any change to these options overwrites a name the user picked earlier with FilSel.
            FilNam.Text = IO.Path.ChangeExtension(DwgFull(ActEdt), ".htm")
        End If

        ' ---
        ' During Testing Always Redirect to Temporary Directory
        ' ---
        If Debugger.IsAttached Then FilNam.Text = "D:\Temp\Test" & IO.Path.GetExtension(FilNam.Text)

    End Sub

End Class
