Namespace Common

    ''' <summary>
    ''' 职位：10、11为两个大长老席位，20-24为五堂（与cbDefaultDepartment同序），0及以下为无
    ''' </summary>
    Public Enum Departments
        大长老一 = 10
        大长老二 = 11
        招贤堂 = 20
        巡查堂 = 21
        外务堂 = 22
        贮宝堂 = 23
        修筑堂 = 24
    End Enum

End Namespace
