Friend Class fMacro
    Inherits System.Windows.Forms.Form
End Class
