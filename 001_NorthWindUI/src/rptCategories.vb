Partial Public Class rptCategories

End Class
