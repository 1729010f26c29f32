Partial Public Class Fan_DataDataSet
End Class
