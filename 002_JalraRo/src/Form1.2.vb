Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_InfoGalveno As System.Windows.Forms.Label

End Class
