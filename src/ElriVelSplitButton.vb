''' <summary>
''' 功法装配槽的按钮：两行文字与颜色表示槽位上的功法，右键菜单为该槽的装配菜单
''' </summary>
Public Class ElriVelSplitButton
    Inherits Button
End Class
