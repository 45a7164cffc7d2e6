Partial Class frmProgramParameterSetup

    ''' <summary>
    ''' MuChPara(ch).iChannel: the channel is run by its own program (Easy-Tool) or belongs to a
    ''' multi-channel setting.
    ''' </summary>
    Private Enum CH_ENB
        CH_ENB_EasyTool = 0
        CH_ENB_MuChannel = 1
    End Enum

    ''' <summary>
    ''' ChUse(ch): the channel is used (1) or not (0).
    ''' </summary>
    Private Enum CH_USE
        CH_USE_NOUSE = 0
        CH_USE_USE = 1
    End Enum

End Class
