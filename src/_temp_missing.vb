Public Class frmtixing
    Inherits Form
End Class
Public Class Frmhomepage
    Inherits Form
End Class
Public Class frmzhuce
    Inherits Form
End Class
Public Class frmkebiao
    Inherits Form
End Class
