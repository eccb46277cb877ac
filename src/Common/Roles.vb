Namespace Common

    ''' <summary>
    ''' 宗门身份；0及以下为无。核心弟子、内门弟子、弟子（外门）依次在NpcInherit、NpcIn、NpcOut中
    ''' </summary>
    Public Enum Roles
        宗主 = 1
        大长老 = 2
        长老 = 3
        核心弟子 = 4
        内门弟子 = 5
        弟子 = 6
    End Enum

End Namespace
