Partial Class MapPublish
    Inherits System.Windows.Forms.Form

    Public WithEvents KmlWlb As Label
    Public WithEvents KmlFrm As GroupBox
End Class
