''' <summary>Lists the tool groups of the two add-ins.</summary>
Public Class 推荐工具
End Class
