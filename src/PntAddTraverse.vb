' Designer-generated partial form class for the traverse editor that declares fourteen grid
' text-box columns and form-level state. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container before the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form
    ' This is the Traverse Editor form module

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in other parts of this partial class attach to these columns
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents BakPnt As DataGridViewTextBoxColumn
    Friend WithEvents HorAng As DataGridViewTextBoxColumn
    Friend WithEvents VerAng As DataGridViewTextBoxColumn
    Friend WithEvents SlpDis As DataGridViewTextBoxColumn
    Friend WithEvents InsHgt As DataGridViewTextBoxColumn
    Friend WithEvents RodHgt As DataGridViewTextBoxColumn
    Friend WithEvents StoPnt As DataGridViewTextBoxColumn
    Friend WithEvents RawNor As DataGridViewTextBoxColumn
    Friend WithEvents RawEas As DataGridViewTextBoxColumn
    Friend WithEvents RawElv As DataGridViewTextBoxColumn
    Friend WithEvents BalNor As DataGridViewTextBoxColumn
    Friend WithEvents BalEas As DataGridViewTextBoxColumn
    Friend WithEvents BalElv As DataGridViewTextBoxColumn
    Friend WithEvents PntDes As DataGridViewTextBoxColumn

    ' Define the form-level variables for this program
    Private CurFil As String
    Private ObjKey As String = "PntAddTrv"
    ''' <summary>
    ''' Created together with the form, so the list starts empty rather than Nothing.
    ''' </summary>
    Private TrvPts As New List(Of SurveyPoint)
    Private FrmCap As Object = "MapWorks Traverse Editor"

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and stays Nothing when no components were added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still cleans up even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
