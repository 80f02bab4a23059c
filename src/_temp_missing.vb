Public Class Frmhomepage
    Inherits Form
End Class
Public Class frmzhuce
    Inherits Form
End Class
Public Class frmkebiao
    Inherits Form
End Class
Public Class Daytime
    Public Shared LastSysTime As DateTime
    Public Shared Function GetTime() As DateTime
    End Function
    Public Shared Function SecondsDifference(a As DateTime, b As DateTime) As Double
    End Function
    Public Shared Sub SetWindowsClock()
    End Sub
End Class
