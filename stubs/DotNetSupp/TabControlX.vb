' Replacement for the DotNetSupp support library (TabControlX), written from its callers in src/.
Imports System.Windows.Forms

''' <summary>
''' The tab control the forms' designer code places. Callers use only what TabControl itself
''' offers (pages, the selected tab, layout properties), so it adds nothing to it.
''' </summary>
Public Class TabControlX
    Inherits TabControl
End Class
