' Form that keeps its split layout between sessions in the registry under "MapWorks\ProQuiGen": on
' load it restores the splitter and SrcMth text, and applies the dark theme if the editor uses
' one; on closing it saves the splitter and disposes DisBmp.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports DotNetSupp
Imports TorneTix.Generic
Imports TorneTix.GlobalVariables

Public Class ProQuickGen

#Region "OBJECTS"
  Private DisBmp As Bitmap = Nothing
#End Region '--------------------------------------------------------------------------[OBJECTS]

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Panel1's width is stored because Load reads it back as SplitterDistance.
    GenRegistry.RegPutValue("MapWorks", "ProQuiGen", "SplCon", CObj(Me.SplCon.Panel1.Width))
    If Not DisBmp Is Nothing Then DisBmp.Dispose()
  End Sub 'MainForm_FormClosing

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    If Debugger.IsAttached = False Then Me.Text = $"MapWorks {Me.Text}"
    ' If no value is stored, the current Panel1 width is the default, so the layout stays
    ' unchanged.
    Me.SplCon.SplitterDistance = CType(GenRegistry.RegGetValue("MapWorks", "ProQuiGen", "SplCon", CObj(Me.SplCon.Panel1.Width)), Integer)
    ' Falls back to "10.0" when nothing is stored.
    Me.SrcMth.Text = CType(GenRegistry.RegGetValue("MapWorks", "ProQuiGen", "SrcMth", "10.0"), String)
  End Sub 'MainForm_Load

End Class
