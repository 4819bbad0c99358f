' Declares the designer half of a partial Windows Forms class: its private working state, three
' fixed option lists, a constructor that builds the controls, and a Dispose override that releases
' the component container before the base form. The controls are declared WithEvents, so Handles
' clauses can attach to their events. The constructor must finish before any control field holds
' an object.
Imports Teigha.Colors
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Core
Imports Teigha.GraphicsInterface
Imports Teigha.BoundaryRepresentation 
Imports BrxDate = Teigha.Core.DateTime
Imports TSCG = Teigha.Geometry


Imports Bricscad.Runtime

Imports Bricscad.Interop

Imports Bricscad.ApplicationServices
Imports TorneTix.Gizmo 

Imports Bricscad.EditorInput

Imports System.IO

Imports System.Runtime.InteropServices
Imports System.ComponentModel

Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run before the constructor body, so these collections and defaults exist
    ''' before InitializeComponent runs.
    ''' </summary>
    Private LegSet As New LegSetClass
    Private DesCol As New List(Of PntDesRec)
    Private ObjKey As String = "ParLegWrt"
    ''' <summary>
    ''' Starts True on every new instance.
    ''' </summary>
    Private IsInit As Boolean = True
    Private DisMsk As String = ""
    Private CrdMsk As String = ""
    Private Ar1Msk As String = ""
    Private Ar2Msk As String = ""
    Private ParNam As String = ""
    Private ParDes As String = ""
    Private RefPln As Polyline = Nothing
    Private BndPln As Polyline = Nothing
    Private PrcClo As Boolean = True
    Private NumberText As String()
    Private TplNam As String = ""
    Private CurPos As Integer = 0

    ''' <summary>
    ''' The default string comparer is used, so keys that differ only in letter case are stored as
    ''' separate entries.
    ''' </summary>
    Private VarDic As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Element order fixes each entry's index: index 0 is "No Change" and index 4 is "Title Case".
    ''' </summary>
    Private CasLst As New List(Of String)(New String() {"No Change", "Upper Case", "Lower Case", "Sentence Case", "Title Case"})
    ''' <summary>
    ''' Three entries, at indexes 0 to 2.
    ''' </summary>
    Private RawLst As New List(Of String)(New String() {"Nothing", "Clipboard", "Save File"})
    Private DesLst As New List(Of String)(New String() {"Full", "Raw"})

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even when disposing the container throws.
        Try
            ' Components are released only on an explicit dispose, not during finalization, and
            ' only if a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and rebinding happens whenever a
    ''' field is reassigned.
    ''' </summary>
    Friend WithEvents TbrBld As ToolStripButton
    Friend WithEvents TbrIta As ToolStripButton
    Friend WithEvents TbrUdl As ToolStripButton
    Friend WithEvents BotThr As ToolStripSeparator
    Friend WithEvents TbrLft As ToolStripButton
    Friend WithEvents TbrCen As ToolStripButton
    Friend WithEvents TbrRgt As ToolStripButton
    Friend WithEvents BotFou As ToolStripSeparator
    Friend WithEvents RtfTxt As ToolStripButton
    Friend WithEvents RtfFil As ToolStripButton
    Friend WithEvents RtfBox As RichTextBox
    Friend WithEvents SetRtb As RichTextBox
    Friend WithEvents TplBar As ToolStrip
    Friend WithEvents TplUdo As ToolStripButton
    Friend WithEvents TplRdo As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents TplBld As ToolStripButton
    Friend WithEvents TplIta As ToolStripButton
    Friend WithEvents TplUnd As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TplCut As ToolStripButton
    Friend WithEvents TplCpy As ToolStripButton
    Friend WithEvents TplPst As ToolStripButton
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents SetLyo As TableLayoutPanel
    Friend WithEvents TplLyo As TableLayoutPanel
    Friend WithEvents TooTip As ToolTip
    Friend WithEvents PrpGrd As PropertyGrid
    Friend WithEvents PrpFrm As GroupBox
    Friend WithEvents TplTyp As ComboBox
    Friend WithEvents TolVal As NumericUpDown
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents TbrBro As ToolStripButton
    Friend WithEvents TopLyo As TableLayoutPanel
    Friend WithEvents ActMod As Button
    Friend WithEvents RtfPan As Panel
    Friend WithEvents TbrWav As ToolStripButton
End Class
