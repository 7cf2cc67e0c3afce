Public Class 删除重复行

End Class
