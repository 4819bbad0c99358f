' Declares a Windows Forms window's private state in groups labelled import, export, revision and
' transcoding, with a constructor that builds the designer controls and a Dispose override that
' frees them. The remaining partial-class code must use these fields.
Imports System.Windows.Forms.Keys
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Math

Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors

Imports TD = Teigha.DatabaseServices
Imports TDBASE = Teigha.DatabaseServices.OpenMode
Imports TDGEOENT = Teigha.DatabaseServices.Entity
Imports TG = Teigha.Geometry
Imports TC = Teigha.Colors
Imports IcCM = Ic.ApplicationServices.Core
Imports IcDB = Ic.DatabaseServices
Imports Ic = Ic.ApplicationServices
Imports Ap = Autodesk.AutoCAD.ApplicationServices
Imports [Error] = Autodesk.AutoCAD.Runtime.Exception
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports LibSqlLite

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ' Mémorisation OuvertureFormulaire
    Private IsInit As Boolean = True

    ' Objets GlobauxMémos
    Private ObjKey As String = "MapShpMan"

    ' Gestion Import
    Private ImpDat As New DataSet
    Private ShpLst As New List(Of String)

    ' Gestion Export
    Private ExpDic As New Dictionary(Of String, List(Of ObjectId))
    Private ExpDat As New DataSet
    ''' <summary>
    ''' Starts as Nothing, so any code reading it must allow for no tree node being set.
    ''' </summary>
    Private ExpNod As Windows.Forms.TreeNode = Nothing

    ' Gestion Revision
    Private RevDir As String = Nothing
    Private RevExt As New List(Of Extents2d)

    ' Gestion Transcodage
    Private TrnSmt As String = ""

    ''' <summary>
    ''' InitializeComponent must run here before any control on the form is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and the
            ' container may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
