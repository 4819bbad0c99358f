' Replacement for the DotNetSupp support library (GenForms), written from its callers in src/.
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' Small WinForms helpers: the dark colour scheme, list and combo box filling, progress bars,
''' dialogs.
''' </summary>
Public Module GenForms

    Private ReadOnly DrkBak As Color = Color.FromArgb(45, 45, 48)
    Private ReadOnly DrkFld As Color = Color.FromArgb(30, 30, 30)
    Private ReadOnly DrkBtn As Color = Color.FromArgb(63, 63, 70)
    Private ReadOnly DrkBlu As Color = Color.FromArgb(0, 122, 204)
    Private ReadOnly DrkFor As Color = Color.FromArgb(241, 241, 241)

    ''' <summary>
    ''' Gives the control and everything inside it (child controls, tool strip items, grid cells)
    ''' a dark colour scheme: dark grey backgrounds, near-white text, darker input fields. With
    ''' UseBlu, buttons and selections use a blue accent instead of grey.
    ''' </summary>
    <Extension()>
    Public Sub SetDark(ByVal WrkCtl As Control, Optional ByVal UseBlu As Boolean = False)
        If WrkCtl Is Nothing Then Exit Sub
        Dim AccClr As Color = If(UseBlu, DrkBlu, DrkBtn)
        If TypeOf WrkCtl Is TextBoxBase OrElse TypeOf WrkCtl Is ListControl OrElse TypeOf WrkCtl Is UpDownBase OrElse TypeOf WrkCtl Is TreeView OrElse TypeOf WrkCtl Is ListView Then
            WrkCtl.BackColor = DrkFld
            WrkCtl.ForeColor = DrkFor
        ElseIf TypeOf WrkCtl Is ButtonBase AndAlso Not (TypeOf WrkCtl Is CheckBox OrElse TypeOf WrkCtl Is RadioButton) Then
            Dim WrkBtn As ButtonBase = DirectCast(WrkCtl, ButtonBase)
            WrkBtn.FlatStyle = FlatStyle.Flat
            WrkBtn.FlatAppearance.BorderColor = AccClr
            WrkBtn.BackColor = AccClr
            WrkBtn.ForeColor = DrkFor
        ElseIf TypeOf WrkCtl Is DataGridView Then
            Dim WrkGrd As DataGridView = DirectCast(WrkCtl, DataGridView)
            WrkGrd.EnableHeadersVisualStyles = False
            WrkGrd.BackgroundColor = DrkBak
            WrkGrd.GridColor = DrkBtn
            WrkGrd.DefaultCellStyle.BackColor = DrkFld
            WrkGrd.DefaultCellStyle.ForeColor = DrkFor
            WrkGrd.DefaultCellStyle.SelectionBackColor = AccClr
            WrkGrd.DefaultCellStyle.SelectionForeColor = DrkFor
            WrkGrd.ColumnHeadersDefaultCellStyle.BackColor = DrkBak
            WrkGrd.ColumnHeadersDefaultCellStyle.ForeColor = DrkFor
            WrkGrd.RowHeadersDefaultCellStyle.BackColor = DrkBak
            WrkGrd.RowHeadersDefaultCellStyle.ForeColor = DrkFor
        ElseIf TypeOf WrkCtl Is ToolStrip Then
            Dim WrkStp As ToolStrip = DirectCast(WrkCtl, ToolStrip)
            WrkStp.BackColor = DrkBak
            WrkStp.ForeColor = DrkFor
            For Each StpItm As ToolStripItem In WrkStp.Items
                SetDarkItem(StpItm)
            Next
        Else
            WrkCtl.BackColor = DrkBak
            WrkCtl.ForeColor = DrkFor
        End If
        If TypeOf WrkCtl Is Form AndAlso DirectCast(WrkCtl, Form).MainMenuStrip IsNot Nothing Then
            SetDark(DirectCast(WrkCtl, Form).MainMenuStrip, UseBlu)
        End If
        For Each SubCtl As Control In WrkCtl.Controls
            SetDark(SubCtl, UseBlu)
        Next
        If WrkCtl.ContextMenuStrip IsNot Nothing Then SetDark(WrkCtl.ContextMenuStrip, UseBlu)
    End Sub

    ''' <summary>
    ''' SetDark(Ctl, UseBlu) written without a qualifier inside a form or control: VB binds that call
    ''' through Me, which arrives here as OwnCtl. The scheme is applied to WrkCtl.
    ''' </summary>
    <Extension()>
    Public Sub SetDark(ByVal OwnCtl As Control, ByVal WrkCtl As Control, Optional ByVal UseBlu As Boolean = False)
        SetDark(WrkCtl, UseBlu)
    End Sub

    Private Sub SetDarkItem(ByVal StpItm As ToolStripItem)
        StpItm.BackColor = DrkBak
        StpItm.ForeColor = DrkFor
        If TypeOf StpItm Is ToolStripDropDownItem Then
            For Each SubItm As ToolStripItem In DirectCast(StpItm, ToolStripDropDownItem).DropDownItems
                SetDarkItem(SubItm)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sets the bar's value, held to its Minimum..Maximum, and repaints it.
    ''' </summary>
    Public Sub SetValue(ByVal PrgBar As ProgressBar, ByVal NewVal As Integer)
        If PrgBar Is Nothing Then Exit Sub
        PrgBar.Value = Math.Max(PrgBar.Minimum, Math.Min(PrgBar.Maximum, NewVal))
        PrgBar.Refresh()
    End Sub

    ''' <summary>
    ''' Replaces the combo box's items with the list. The text shown before stays when the new list
    ''' holds it; otherwise nothing is selected (the caller picks).
    ''' </summary>
    Public Sub SetToList(ByVal CmbBox As ComboBox, ByVal StrLst As List(Of String))
        If CmbBox Is Nothing Then Exit Sub
        Dim OldTxt As String = CmbBox.Text
        CmbBox.BeginUpdate()
        CmbBox.Items.Clear()
        If StrLst IsNot Nothing Then CmbBox.Items.AddRange(StrLst.ToArray)
        CmbBox.EndUpdate()
        Dim OldIdx As Integer = If(String.IsNullOrEmpty(OldTxt), -1, CmbBox.FindStringExact(OldTxt))
        If OldIdx >= 0 Then CmbBox.SelectedIndex = OldIdx
    End Sub

    ''' <summary>
    ''' Adds the text as an item unless the combo box already lists it (ignoring case).
    ''' </summary>
    Public Sub CheckAdd(ByVal CmbBox As ComboBox, ByVal AddStr As String)
        If CmbBox Is Nothing Then Exit Sub
        If Not Includes(CmbBox, AddStr) Then CmbBox.Items.Add(AddStr)
    End Sub

    ''' <summary>
    ''' True when the combo box lists the text (ignoring case).
    ''' </summary>
    Public Function Includes(ByVal CmbBox As ComboBox, ByVal FndStr As String) As Boolean
        If CmbBox Is Nothing Then Return False
        For Each CurItm As Object In CmbBox.Items
            If String.Equals(CmbBox.GetItemText(CurItm), FndStr, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The texts of the checked items, in list order.
    ''' </summary>
    Public Function CheckedStrings(ByVal ChkLst As CheckedListBox) As List(Of String)
        Dim RetLst As New List(Of String)
        If ChkLst Is Nothing Then Return RetLst
        For Each CurItm As Object In ChkLst.CheckedItems
            RetLst.Add(ChkLst.GetItemText(CurItm))
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' The description of the filter chosen in the dialog: with the filter
    ''' "Carlson Grid (*.grd)|*.grd|Surfer ASCII Grid (*.grd)|*.grd" and FilterIndex 2 it gives
    ''' "Surfer ASCII Grid (*.grd)". "" when the dialog has no filter.
    ''' </summary>
    Public Function FilterString(ByVal FilDlg As FileDialog) As String
        If FilDlg Is Nothing OrElse String.IsNullOrEmpty(FilDlg.Filter) Then Return ""
        Dim PrtLst As String() = FilDlg.Filter.Split("|"c)
        Dim FltIdx As Integer = Math.Max(1, FilDlg.FilterIndex)
        Dim DesIdx As Integer = (FltIdx - 1) * 2
        If DesIdx >= PrtLst.Length Then DesIdx = 0
        Return PrtLst(DesIdx)
    End Function

    ''' <summary>
    ''' Moves the splitter between the property grid's name and value columns to the given
    ''' distance in pixels from the left. A grid implementation that offers no way to move it is
    ''' left as it is.
    ''' </summary>
    Public Sub MoveSplitter(ByVal PrpGrd As PropertyGrid, ByVal SplPos As Integer)
        If PrpGrd Is Nothing Then Exit Sub
        Const BndFlg As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' .NET Framework keeps the view in "gridView" with MoveSplitterTo; Mono in
        ' "property_grid_view" with a SplitterLocation property.
        Dim VewFld As FieldInfo = GetType(PropertyGrid).GetField("gridView", BndFlg)
        If VewFld Is Nothing Then VewFld = GetType(PropertyGrid).GetField("property_grid_view", BndFlg)
        If VewFld Is Nothing Then Exit Sub
        Dim GrdVew As Object = VewFld.GetValue(PrpGrd)
        If GrdVew Is Nothing Then Exit Sub
        Dim MovMth As MethodInfo = GrdVew.GetType.GetMethod("MoveSplitterTo", BndFlg)
        If MovMth IsNot Nothing Then
            MovMth.Invoke(GrdVew, New Object() {SplPos})
            Exit Sub
        End If
        Dim SplPrp As PropertyInfo = GrdVew.GetType.GetProperty("SplitterLocation", BndFlg Or BindingFlags.Public)
        If SplPrp IsNot Nothing AndAlso SplPrp.CanWrite Then SplPrp.SetValue(GrdVew, SplPos, Nothing)
    End Sub

    ''' <summary>
    ''' Hides the check box of one node of a TreeView that has CheckBoxes on. This needs the
    ''' native Windows tree control; elsewhere (Mono draws its own tree) the node keeps its box.
    ''' </summary>
    Public Sub HideCheckBox(ByVal TreNod As TreeNode)
        If TreNod Is Nothing OrElse TreNod.TreeView Is Nothing Then Exit Sub
        If Environment.OSVersion.Platform <> PlatformID.Win32NT OrElse Type.GetType("Mono.Runtime") IsNot Nothing Then Exit Sub
        If Not TreNod.TreeView.IsHandleCreated Then Exit Sub
        Dim TvwItm As New TVITEM With {
            .hItem = TreNod.Handle,
            .mask = TVIF_STATE,
            .stateMask = TVIS_STATEIMAGEMASK,
            .state = 0}
        SendMessage(TreNod.TreeView.Handle, TVM_SETITEM, IntPtr.Zero, TvwItm)
    End Sub

    Private Const TVIF_STATE As Integer = &H8
    Private Const TVIS_STATEIMAGEMASK As Integer = &HF000
    Private Const TVM_SETITEM As Integer = &H1100 + 63

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)>
    Private Structure TVITEM
        Public mask As Integer
        Public hItem As IntPtr
        Public state As Integer
        Public stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Public lpszText As String
        Public cchTextMax As Integer
        Public iImage As Integer
        Public iSelectedImage As Integer
        Public cChildren As Integer
        Public lParam As IntPtr
    End Structure

    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As TVITEM) As IntPtr
    End Function

End Module
