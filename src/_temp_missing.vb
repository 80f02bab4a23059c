Public Class frmtixing
    Inherits Form
End Class
