''' <summary>
''' 可输入文字的下拉框，用于物品搜索与角色筛选
''' </summary>
Public Class ElriVelComboBox
    Inherits ComboBox
End Class
