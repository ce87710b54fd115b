Partial Public Class dsInternalData

End Class
