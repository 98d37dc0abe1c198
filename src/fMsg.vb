Friend Class fMsg
    Inherits System.Windows.Forms.Form
    Public ProgressBar As ProgressBar
    Public lblCaption1, lblCaption2 As Label
End Class
