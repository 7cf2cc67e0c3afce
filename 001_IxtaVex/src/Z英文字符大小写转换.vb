Public Class Z英文字符大小写转换

End Class
