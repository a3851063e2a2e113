Public Class frmText

End Class
