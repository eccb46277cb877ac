Imports Newtonsoft.Json

Namespace Common

    ''' <summary>
    ''' 道魂记录(allUnit.uuid.n)：r为道魂点数，t为上限，三组各三个兵器属性
    ''' </summary>
    Public Class DHInfo
        <JsonProperty("r")>
        Public Property DHPoint As Integer
        <JsonProperty("t")>
        Public Property DHMax As Integer
        ''' <summary>
        ''' These nine carry no JsonProperty attribute, so Json.NET reads and writes them under
        ''' their own property names.
        ''' </summary>
        Public Property Proper11 As Integer
        Public Property Proper12 As Integer
        Public Property Proper13 As Integer
        Public Property Proper21 As Integer
        Public Property Proper22 As Integer
        Public Property Proper23 As Integer
        Public Property Proper31 As Integer
        Public Property Proper32 As Integer
        Public Property Proper33 As Integer
    End Class

End Namespace
