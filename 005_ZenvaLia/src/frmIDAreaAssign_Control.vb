''' <summary>
''' Builds state for one spindle of a project, checking with CheckID500 and by counting filled ID
''' info areas whether the 500-area count applies.
''' </summary>
Public Class frmIDAreaAssign_Control
    Private prj As MdlHNRHeader.STR_PROJECT
    Dim SIdx As Integer
    Private sp As MdlHNRHeader.STR_SPINDLE
    Public Sub New(ByRef _STR_PROJECT As MdlHNRHeader.STR_PROJECT, _SIdx As Integer)
        prj = _STR_PROJECT
        SIdx = _SIdx

        sp = prj.Spindle(SIdx)

        blIDInfoArea = ZenvaLia.Models.ModelProcess_IDAreaAssign.CheckID500(prj, SIdx, IDInfoAreaCount)

        ' i outlives the loop, ending at the first entry without an ID, or at the array length if
        ' every entry has one.
        Dim i As Integer
        For i = 0 To prj.Spindle(SIdx).IdInfo.IDInfoArea.Length - 1
            If prj.Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_ID = "" Then
                Exit For
            End If
        Next

        ' For example, a first gap at index 120 sets the count to 500, while a gap at index 5
        ' leaves it unchanged here.
        If i >= 100 Then
            IDInfoAreaCount = 500
        End If

    End Sub

    Public IDInfoAreaCount As Integer
    Public blIDInfoArea As Boolean
End Class
