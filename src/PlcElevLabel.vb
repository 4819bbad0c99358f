' Labels lightweight polylines with their elevation by building a complex linetype for each
' distinct formatted elevation and assigning it to them. The user fills OidLst either by picking a
' layer, which selects every lightweight polyline on it, or by picking polylines in the drawing;
' each new selection replaces the list. On accept, the polylines are first set to Continuous and
' any same-named linetypes are cleared out. The new definitions are then written to a temporary
' .lin file and loaded, and the polylines are pointed at them. Dialog settings are restored from
' the registry on load and saved on every close.
Imports TorneTix.IC.Forms
Imports DotNetSupp.IC.Forms
Imports Teigha.DatabaseServices
Imports TD = Teigha.DatabaseServices
Imports TG = Teigha.Geometry
Imports IcCmd = IntelliCAD.ApplicationServices
Imports IcDb = IntelliCAD.DatabaseServices
Imports IcGe = IntelliCAD.Geometry
Imports IcDbg = IntelliCAD.Ui
Imports IcEd = IntelliCAD.EditorInput
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Text
Imports DotNetSupp

Public Class PlcElevLabel
    Dim IsInit As Boolean = True ' tracks form loading phase

    ''' <summary>
    ''' The polylines the accept step works on, replaced wholesale by SelLay_SelectedIndexChanged or
    ''' SelPol_Click; when it is empty, accepting only closes the form.
    ''' </summary>
    Dim OidLst As New List(Of TD.ObjectId)
    ''' <summary>
    ''' The help topic key.
    ''' </summary>
    Dim ObjKey As String = "PlcLabElv"

    Private Sub Accept_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles Accept.Click

        If OidLst.Count > 0 Then

            Me.SpcFrm.Enabled = False

            Dim AryLst As New List(Of String)

            Me.SelLab.Text = "(" & OidLst.Count & ") Objects Selected"

            ' Builds the numeric format from the decimals setting: "0" gives "0" (whole numbers),
            ' and "2" gives "0.00", so an elevation of 125.37 becomes the name "125.37".
            Dim DefStr As String = IIf(Me.NumDec.Text = "0", "0", "0." & StrDup(GenStrings.ToInteger(Me.NumDec.Text), "0"))

            Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction()

                Dim ObjPol As Polyline

                For Each ObjID As ObjectId In OidLst

                    ObjPol = ObjID.GetObject(OpenMode.ForWrite)
                    ' The elevation formatted with DefStr becomes the linetype name. The loop that sets
                    ' the linetypes below must format it the same way, or the polylines will point at
                    ' names that were never loaded.
                    Dim LinNam As String = ObjPol.Elevation.ToString(DefStr, System.Globalization.CultureInfo.InvariantCulture)
                    ' AryLst holds the names that both the erase loop and the .lin writer work
                    ' from, so one definition is produced per name in it.
                    GenStrings.CheckAdd(AryLst, LinNam)
                    ' Moving the polylines to Continuous first keeps them from referencing a
                    ' linetype that the next loop may erase; Plinegen makes the pattern run
                    ' continuously through vertices rather than restarting at each one.
                    ObjPol.Linetype = "Continuous"
                    ObjPol.Plinegen = True
                Next

                ' Continuous is the linetype every entity falls back to when its linetype is about
                ' to be removed.
                Dim IdLCont As ObjectId = SymbolUtilityServices.GetLinetypeContinuousId(ActDbs)
                Dim LinTab As LinetypeTable = ActDbs.LinetypeTableId.GetObject(OpenMode.ForWrite, False)
                ' Any existing linetype whose name matches a new label name is removed so that
                ' loading the file can create a fresh definition under that name.
                For Each LinId As ObjectId In LinTab
                    Dim LinRec As LinetypeTableRecord = AcTrans.GetObject(LinId, OpenMode.ForWrite, False)
                    If Not LinRec.IsErased Then ' exists
                        If AryLst.Contains(LinRec.Name) Then ' remove linetype from keeping
                            Dim ObjTvPs As New List(Of TypedValue)
                            ' The "*" start code matches entities of every type, so each user of
                            ' the linetype, not just polylines, is moved to Continuous before the
                            ' record is erased.
                            ObjTvPs.Add(New TypedValue(DxfCode.Start, "*"))
                            ObjTvPs.Add(New TypedValue(DxfCode.LinetypeName, LinRec.Name))
                            Dim ObjSel As New IcEd.SelectionFilter(ObjTvPs.ToArray)
                            Dim ObjPsr As IcEd.PromptSelectionResult = ActEdt.SelectAll(ObjSel)
                            If ObjPsr.Status = IcEd.PromptStatus.OK Then
                                Dim ObjIds() As ObjectId = ObjPsr.Value.GetObjectIds
                                For Each lObjId As ObjectId In ObjIds
                                    Dim ObjEnt As Entity = lObjId.GetObject(OpenMode.ForWrite)
                                    ObjEnt.LinetypeId = IdLCont
                                Next
                            End If
                            LinRec.Name = DateTimeKey(Nothing) 'rename linetype so original name no longer exists
                            LinRec.Erase()
                        End If
                    End If
                Next

                ' The file is written to a fixed name in the temp folder and overwritten on each
                ' run, then deleted once loaded.
                Dim TxtFil As String = Path.GetTempPath & "tempfile.lin"
                Using TxtStrm As New StreamWriter(TxtFil, False, Encoding.Default)
                    For Each AryStr As String In AryLst

                        ' Numbers are written with a decimal point in any culture, since commas
                        ' separate the fields of the line.
                        Dim ObjStr As String = ""
                        ' The pattern line is: an alignment of A, a dash of RunLen, a gap of
                        ' GapVal, then the quoted label text with style, scale, rotation and
                        ' offsets, then a trailing gap.
                        ObjStr += "A,"
                        ObjStr += Me.RunLen.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += ","
                        ObjStr += "-" & Me.GapVal.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += ",["
                        ObjStr += ControlChars.Quote
                        ObjStr += AryStr
                        ObjStr += ControlChars.Quote
                        ObjStr += ","
                        ObjStr += Me.StyLst.Text
                        ObjStr += ","
                        ObjStr += "S=" & Me.SclVal.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += ","
                        ObjStr += "R=" & Me.RotVal.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += ","
                        ' Offsets are written negated, so positive values in the dialog shift the
                        ' text left and down relative to the line.
                        ObjStr += "X=-" & Me.XofVal.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += ","
                        ObjStr += "Y=-" & Me.YofVal.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        ObjStr += "]"
                        ObjStr += ","
                        ' The trailing gap grows with the label length; "125.37" has 6 characters,
                        ' so with WidVal 0.080 the gap written is "-0.480".
                        ObjStr += "-" & (Len(AryStr) * Me.WidVal.Value).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)

                        ' The header line carries the linetype name after "*" and a description
                        ' that shows the label between dashes.
                        TxtStrm.WriteLine("*" & AryStr & ",-----" & AryStr & "-----")
                        TxtStrm.WriteLine(ObjStr)

                    Next
                    TxtStrm.Close()
                End Using

                ' "*" loads every definition in the file, which is one per collected name.
                ActDbs.LoadLineTypeFile("*", TxtFil)
                File.Delete(TxtFil)

                For Each ObjID As ObjectId In OidLst

                    ObjPol = ObjID.GetObject(OpenMode.ForWrite)
                    ' The name is formatted exactly as in the first loop, so each polyline finds
                    ' the linetype that was just loaded for its elevation.
                    Dim LinNam As String = ObjPol.Elevation.ToString(DefStr, System.Globalization.CultureInfo.InvariantCulture)
                    ObjPol.Linetype = LinNam
                    ' ObjScl sets a per-object linetype scale on top of the pattern lengths
                    ' written to the file.
                    ObjPol.LinetypeScale = GenStrings.ToDouble(Me.ObjScl.Text)
                Next

                AcTrans.Commit()
            End Using
            Me.SpcFrm.Enabled = True
        End If

        ' The screen refresh and close run whether or not anything was selected.
        ActEdt.UpdateScreen()

        Me.Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    '
    ' form close
    '
    Private Sub MainForm_FormClosing(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '
        ' save form settings
        '
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "RunLen", Me.RunLen.Text)
        ' Values are saved as their displayed text, under the same keys that MainForm_Load reads
        ' back; saving happens on every close, including Cancel and Escape.
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "ObjScl", Me.ObjScl.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "GapVal", Me.GapVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "WidVal", Me.WidVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "SclVal", Me.SclVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "RotVal", Me.RotVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "XofVal", Me.XofVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "YofVal", Me.YofVal.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "StyLst", Me.StyLst.Text)
        GenRegistry.RegPutValue("MapWorks", "PlcLabElv", "NumDec", Me.NumDec.Text)

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' This fires even when a child control has focus, because MainForm_Load turns on
        ' KeyPreview.
        If e.KeyCode.Equals(Keys.Escape) Then Me.Close()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        ' mapworks formatting
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        '
        ' load saved settings
        '
        Me.RunLen.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "RunLen", "3.000")
        ' The second argument to each read is the default used when no value has been saved yet.
        Me.ObjScl.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "ObjScl", "1.000")
        Me.GapVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "GapVal", "0.135")
        Me.WidVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "WidVal", "0.080")
        Me.SclVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "SclVal", "0.100")
        Me.RotVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "RotVal", "0.000")
        Me.XofVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "XofVal", "0.100")
        Me.YofVal.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "YofVal", "0.050")
        Me.NumDec.Text = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "NumDec", "0")

        ' The layer and style lists are read from the active drawing inside a transaction.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            '' load layerlist
            Me.SelLay.Items.AddRange(SupExtDatabase.LayerList(ActDbs, False).ToArray)
            '' load style list
            Me.StyLst.Items.AddRange(SupExtDictionary.KeyArray(SupExtDatabase.StyleDictionary(ActDbs, False)))

            Trans.Commit()
        End Using

        ' The saved style is used only if it still exists in this drawing; otherwise the first
        ' style is selected.
        Dim TxtKey As String = GenRegistry.RegGetValue("MapWorks", "PlcLabElv", "StyLst", "Standard")
        If Me.StyLst.Items.Contains(TxtKey) Then
            Me.StyLst.Text = TxtKey
        Else
            Me.StyLst.SelectedIndex = 0
        End If

        Me.KeyPreview = True

        Me.IsInit = False

    End Sub

    ''' <summary>
    ''' Choosing a layer selects all lightweight polylines on it; if that selection fails, the
    ''' previous list and label stay as they were.
    ''' </summary>
    Private Sub SelLay_SelectedIndexChanged(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) Handles SelLay.SelectedIndexChanged

        Dim ObjTvPs As New List(Of TypedValue)
        ObjTvPs.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        ObjTvPs.Add(New TypedValue(DxfCode.LayerName, Me.SelLay.Text))
        Dim ObjSel As New IcEd.SelectionFilter(ObjTvPs.ToArray)
        Dim ObjPsr As IcEd.PromptSelectionResult = ActEdt.SelectAll(ObjSel)
        If ObjPsr.Status = IcEd.PromptStatus.OK Then
            Me.OidLst = New List(Of ObjectId)(ObjPsr.Value.GetObjectIds)
            Me.SelLab.Text = "(" & OidLst.Count & ") Objects Selected"
        End If

    End Sub

    Private Sub SelPol_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles SelPol.Click

        ' The form is hidden while the user picks objects in the drawing and shown again after the selection.
        FormHide(ActEdt, Me, False)

        Dim ObjTvPs As New List(Of TypedValue)
        ObjTvPs.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))

        EchoString(ActEdt, "DS> Select Objects ...", True)
        Dim ObjSel As New IcEd.SelectionFilter(ObjTvPs.ToArray)
        ' The filter limits picks to lightweight polylines; a cancelled or empty pick leaves the
        ' current list unchanged.
        Dim ObjPsr As IcEd.PromptSelectionResult = ActEdt.GetSelection(ObjSel)
        If ObjPsr.Status = IcEd.PromptStatus.OK Then
            Me.OidLst = New List(Of ObjectId)(ObjPsr.Value.GetObjectIds)
            Me.SelLab.Text = "(" & OidLst.Count & ") Objects Selected"
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' ObjKey is passed as the help topic key.
        ShowHelp(ActEdt, Me.ObjKey)
    End Sub

End Class
