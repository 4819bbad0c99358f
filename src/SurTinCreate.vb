#Region " Imports     "

Imports DotNetSupp

Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

#End Region

Public Class SurTinCreate

#Region " Declarations"

  ''' <summary>
  ''' Format option passed to SaveFile. It is set only when a file is picked with the browse button,
  ''' so a path typed by hand keeps the last value, or 0.
  ''' </summary>
  Private TinOpt As Int32
  Private OidLst As List(Of ObjectId)
  Private PntLst As List(Of Point3d) = New List(Of Point3d)
  Private MinPnt As Point3d
  Private MaxPnt As Point3d
  ''' <summary>
  ''' Used both as the registry section for the saved choices and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "SurTinMak"

#End Region

#Region " SrcFrm  Routines"

#Region "    SrcSel Event Routine"

  '  Purpose: Evaluates the Points of the selected Object.
  '   Inputs: Sender Object and Event Arguements.
  '  Outputs: None.
  ' Comments: Stores the Points as Min/Max and Listing.

  Private Sub SrcSel_Click(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles SrcSel.Click

    ' Locals
    Dim VldLst As List(Of TypedValue)
    Dim Filter As SelectionFilter
    Dim Result As PromptSelectionResult
    Dim PstLst As List(Of Point3d)
    Dim PntExt As Extents3d

    ' Hide The Form
    FormHide(ActEdt(), Me, False)

    ' Load Valid Types 
    VldLst = New List(Of TypedValue)
    ' The "*" start filter accepts every entity type. Points decides what each entity yields.
    VldLst.Add(New TypedValue(DxfCode.Start, "*"))

    ' Select the Object
    EchoString(ActEdt(), "DS> Select Surface Objects ...", True)
    Filter = New SelectionFilter(VldLst.ToArray())
    Result = ActEdt.GetSelection(Filter)

    ' Process Objects
    If Result.Status = PromptStatus.OK Then

      ' Extract Points
      PstLst = New List(Of Point3d)
      ' Kept for Accept, which reads breaklines and boundaries from this same selection. Accept
      ' stays disabled until this point is reached, so it never runs with an empty OidLst.
      OidLst = New List(Of ObjectID)(Result.Value.GetObjectIds)
      ProgressInit(ActEdt(), "Evaluating", OidLst.Count)
      ' Entities are only opened for reading, so the transaction is disposed without a commit.
      Using ActDbs.TransactionManager.StartTransaction()
        For Each ID As ObjectID In OidLst
          Dim Ent As Entity = CType(ID.GetObject(OpenMode.ForRead), Entity)
          PstLst.AddRange(SupExtEntity.Points(Ent, -1))
          ProgressBump(ActEdt())
        Next
      End Using
      ProgressStop(ActEdt())

      ' Remove Duplicates
      SupExtPoint3d.PurgeDups(PstLst, False)
      ' Zero elevations are dropped here, at selection time. Changing IgnZer later has no effect
      ' until the objects are selected again.
      If IgnZer.Checked = True Then
        PurgeZero(PstLst)
      End If
      ' Replaced only on an OK selection. A cancelled selection keeps the previous points and the
      ' enabled Accept button.
      PntLst = New List(Of Point3d)(PstLst)

      ' Update Form
      SrcRes.Text = "(" & PntLst.Count.ToString & ") Points Extracted"

      ' Update Variables
      PntExt = SupExtPoint3d.Extents(PstLst)
      MinPnt = PntExt.MinPoint
      MaxPnt = PntExt.MaxPoint

      ' Update Control
      Accept.Enabled = True

    End If

    ' Show The Form
    FormShow(ActEdt, Me, False)

  End Sub

#End Region

#End Region

#Region " StoFrm  Routines "

#Region "    StoMth Event Routines "

  ' Purpose: Auto Updated Dependencies
  '  Inputs: Sender Object and Event Arguements.
  ' Outputs: None.
  ' Remarks: None.

  Private Sub StoMth_CheckedChanged(ByVal sender As Object, _
  ByVal e As System.EventArgs) _
   Handles StoEmb.CheckedChanged, StoExt.CheckedChanged

    EmbNam.Enabled = StoEmb.Checked
    ExtFil.Enabled = StoExt.Checked
    ExtSel.Enabled = StoExt.Checked
    LnkExt.Enabled = StoExt.Checked
    ' IIf returns Object, hence the cast back to Color.
    ExtFil.BackColor = CType(IIf(StoExt.Checked, SystemColors.Window, SystemColors.Control), Color)

  End Sub

#End Region

#Region "    ExtSel Event Routine  "

  '  Purpose: Event Handler to Select the Target File
  '   Inputs: Sender Object and Event Arguements.
  '  Outputs: None.
  ' Comments: None.

  Private Sub ExtSel_Click(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles ExtSel.Click

    ' Locals
    Dim Sfd As SaveFileDialog

    ' Configure File Save Dialog Box
    Sfd = New SaveFileDialog()
    Sfd.Filter = GenSystem.ExtFilters(TinSupport.TinExportFilters())
    Sfd.Title = "Specify Target File"
    ' Picking an existing file asks nothing. It is overwritten when Accept writes it.
    Sfd.OverwritePrompt = False
    ' A name typed without an extension gets .mst, which leaves TinOpt at 0.
    Sfd.DefaultExt = "mst"

    ' Get The Save File Name
    If Sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ExtFil.Text = Sfd.FileName
      ' Reset on every pick so that a previous STL choice does not carry over to another
      ' extension.
      TinOpt = 0
      If IO.Path.GetExtension(ExtFil.Text).ToUpper = ".STL" Then
        If Sfd.Filter.Split("|"c)((Sfd.FilterIndex - 1) * 2).ToUpper.Contains("BINARY") = True Then
          TinOpt = 2
        Else
          TinOpt = 1
        End If
      End If
    End If

  End Sub

#End Region

#End Region

#Region " BtnLyo Routines "

#Region "    Accept Event Routine "

  ' Purpose: Event Handler to Save the Object.
  '  Inputs: Sender Object and Event Arguements.
  ' Outputs: None.
  ' Remarks: None.

  Private Sub Accept_Click(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles Accept.Click

    ' Start Transaction
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim Tin As TinSurface

      ' Set The Space
      ModelSpace(ActDbs, OpenMode.ForWrite)

      ' Build the Tin
      Tin = New TinSurface
      Tin.Description = Me.TinDes.Text
      Tin.SetPoints(PntLst)
      Tin.Build(True)

      ' Apply All Breaklines & Boundaries
      If AppBrk.Checked = True Then Tin.ApplyBreakLines(OidLst, "")
      ' Boundaries are only the selected objects carrying the DSMW_BOUNDTAG data.
      If AppBnd.Checked = True Then Tin.ApplyBoundaries(Surfaces.GetTaggedData(OidLst, "DSMW_BOUNDTAG", ""))

      ' Post Processing of Edges
      Tin.SetEdges()

      ' Save The Tin.
      If StoEmb.Checked = True Then
        Tin.SaveTin(EmbNam.Text)
      ElseIf StoExt.Checked = True Then
        ' A failed write shows a message, but the transaction still commits and the form still
        ' closes.
        If Tin.SaveFile(ExtFil.Text, TinOpt) = True Then
          ' The link is added only after the file was written.
          If LnkExt.Checked = True Then Tin.SaveLink(ExtFil.Text)
        Else
          MsgBox("Error Writing TIN File", MsgBoxStyle.Exclamation, Me.Text)
        End If
      End If

      ' Commit All Updates
      Trans.Commit()

      ' Update CAD System Variables
      IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")

    End Using

    ' Close The Form
    Me.Close()

  End Sub

#End Region

#Region "    Cancel Event Routine "

  ' Purpose: Event Handler to Exit the Dialog.
  '  Inputs: Sender Object and Event Arguements.
  ' Outputs: None.
  ' Remarks: None.

  Private Sub Cancel_Click(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles Cancel.Click

    ' Close The Form
    Me.Close()

  End Sub

#End Region

  ' Purpose: Event Handler to Show Help File.
  '  Inputs: Sender Object and Event Arguements.
  ' Outputs: None.
  ' Remarks: None.

  Private Sub ShoHlp_Click(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt(), ObjKey)
  End Sub

#End Region

#Region " Construction Routines "

#Region "    Form Load Event Routine "

  '    Purpose: Loads the Form Routine.
  '     Inputs: Required Form Events.
  '    Outputs: Updated User Selections.
  '   Comments: None.

  Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Apply the Dark Theme
    If DarkTheme(ActEdt()) = True Then
      SetDark(Me, AppUseBlu)
    End If

    ' Check if Debugger is attached
    If System.Diagnostics.Debugger.IsAttached = False Then
      Me.Text = "MapWorks " & Me.Text
    End If

    ' Apply User Settings
    IgnZer.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "IgnZer", True))
    AppBnd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AppBnd", True))
    AppBrk.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AppBrk", True))
    ' StoExt is read last, so if both stored values are true, External wins. Each change fires
    ' StoMth_CheckedChanged, which keeps the dependent controls in step.
    StoEmb.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "StoEmb", True))
    StoExt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "StoExt", False))

    ' The embedded name is not saved. Each load proposes a fresh date-time key.
    EmbNam.Text = GenDateTime.DateTimeKey(Nothing)

    ' Focus to Cancel Button
    Me.Cancel.Focus()

  End Sub

#End Region

#Region "    Form Closing Event Routine "

  '    Purpose: Form Closing Event Handler
  '     Inputs: Sender Object and Event Arguements.
  '    Outputs: Updated User Registry.
  '   Comments: None.

  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    ' Update User Settings
    GenRegistry.RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "AppBnd", AppBnd.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "AppBrk", AppBrk.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "StoEmb", StoEmb.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "StoExt", StoExt.Checked)

  End Sub

#End Region

#End Region

End Class
