Partial Class MapPublish
    Inherits System.Windows.Forms.Form

    Public WithEvents HypFrm As GroupBox
    Public WithEvents KmlHlb As Label
End Class
