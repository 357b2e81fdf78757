Public Class Resources
End Class
