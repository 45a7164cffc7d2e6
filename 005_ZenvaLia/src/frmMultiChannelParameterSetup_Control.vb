' Gathers, for one spindle of the project, whether the ID information area is used and which
' count-up methods apply, then pairs each method choice with a value string.
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlStringDefine
Imports ZenvaLia.MdlCalculate
Imports ZenvaLia.Handy2000wpf
Imports ZenvaLia.MdlUtil
Imports ZenvaLia.Models

Public Class frmMultiChannelParameterSetup_Control
    Private prj As STR_PROJECT
    Private SIdx As Integer
    Private sp As STR_SPINDLE

    'ID정보영역갯수
    Public IDInfoAreaCount As Integer

    '개조1. 2014-06-02
    'ID 정보 영역 사용유무 확인 (True /False)
    Public blIDInfoArea As Boolean

    'COUNT_METHOD_UP
    Public COUNT_METHOD_UP_COMBDATA As String()
    Public COUNT_METHOD_UP_VALUE_COMBDATA As String()
    Public blCOUNT_METHOD_UP As Integer


    Public Sub New(ByRef _STR_PROJECT As STR_PROJECT, ByVal _SIdx As Integer)
        prj = _STR_PROJECT
        SIdx = _SIdx
        sp = prj.Spindle(SIdx)


        '개조1. 2014-06-02
        'ID 정보 영역 사용유무 확인 (True /False)
        blIDInfoArea = Models.ModelProcess_IDAreaAssign.CheckID500(prj, SIdx, IDInfoAreaCount)

        ' If the check returns a Boolean, CInt gives -1 for True and 0 for False, so a set flag
        ' reads as -1, not 1.
        blCOUNT_METHOD_UP = CInt(Models.ModelProcess_ProgramParameterSetup.Check_P10COUNT_UP(prj, SIdx, COUNT_METHOD_UP_COMBDATA))

        ' The call above must leave COUNT_METHOD_UP_COMBDATA filled, because its Length sizes this
        ' parallel array.
        ReDim COUNT_METHOD_UP_VALUE_COMBDATA(COUNT_METHOD_UP_COMBDATA.Length - 1)
        For Index As Integer = 0 To COUNT_METHOD_UP_COMBDATA.Length - 1
            ' Each value is the choice's position as text, so three choices give "0", "1" and "2".
            COUNT_METHOD_UP_VALUE_COMBDATA(Index) = Index.ToString
        Next
    End Sub

End Class
