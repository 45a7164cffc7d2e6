' Shared parameter-range setup; calling SetParaInspectTrq forces the ModelFunctionLimit instance,
' and with it the FunctionLimit.dat read, to exist.
Namespace Models
Public Class ModelProcessConstantData

    '-----------------
    '   定数関連
    '-----------------
    '--  パラメータ範囲設定関数
    Public Shared Sub SetParaInspectTrq()
        Dim model As ModelFunctionLimit = ZenvaLia.Models.ModelFunctionLimit.GetInstance()
    End Sub

    Private Shared Sub SetLIST_EOR_RESULT_FLD_SZ(ByVal bModeInspectionTorque As Boolean)

    End Sub

End Class
End Namespace
