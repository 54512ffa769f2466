Partial Class FrmMain
    Inherits System.Windows.Forms.Form
    Public WithEvents ShapeScale As System.Windows.Forms.Label
    Public WithEvents Labelbm As System.Windows.Forms.Label
    Public WithEvents ImgList As System.Windows.Forms.ImageList
End Class
