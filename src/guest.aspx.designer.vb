Partial Public Class guest
End Class
