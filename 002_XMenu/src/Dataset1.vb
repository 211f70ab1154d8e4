''' <summary>
''' The data set that form_Config's designer declares as Dataset11; it holds no tables.
''' </summary>
Public Class Dataset1
    Inherits System.Data.DataSet
End Class
