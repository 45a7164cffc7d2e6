Imports Jalvivia2K
Imports JALVIVIACommon

Partial Public Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    'DateTimeNoData

    ' <COMMENT>
    '  FUNCTION : Data를 Int형으로 변환
    '
    '  PARAMETER
    '   1) strData : 문자열
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function CnvStrToInt(ByVal strData As String) As Integer

        Dim nData As Integer = INT_NODATA

        ' Trim fails on Nothing, so callers must pass a string, never Nothing.
        strData = strData.Trim()

        If (strData.Length >= 1) Then
            Try
                ' Overflow or bad text falls to the Catch, giving INT_NODATA like blank input.
                nData = Int32.Parse(strData)
            Catch ex As Exception
                nData = INT_NODATA
            End Try
        End If

        Return nData

    End Function

    ' <COMMENT>
    '  FUNCTION : NumericDataNoData이면 ""를 리턴해준다.
    '
    '  PARAMETER
    '   1) nData : NumericData
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function ConvertIntToString(ByVal nData As Integer) As Object

        Dim strData As Object

        strData = ""

        If nData <> INT_NODATA Then
            strData = nData.ToString()
        End If

        Return strData

    End Function

    ' <COMMENT>
    '  FUNCTION : DoubleNoData이면 ""를 리턴해준다.
    '
    '  PARAMETER
    '   1) dblData : DoubleData
    '   2) nDP : 소숫점자리수
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function ConvertDoubleToString(ByVal dblData As Double, ByVal nDP As Integer) As Object

        Dim strData As Object
        Dim strFormat As String

        strData = ""

        If Double.IsNaN(dblData) = True Then
            Return strData
        End If

        ' nDP=2 gives format "f2", so 3.14159 becomes "3.14".
        strFormat = "f" + nDP.ToString()
        strData = dblData.ToString(strFormat)

        Return strData

    End Function

    ' <COMMENT>
    '  FUNCTION : 문자열을 Int형으로 변환
    '
    '  PARAMETER
    '   1) strData : 문자열
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function ConvertStringToInt(ByVal strData As String) As Integer

        Dim nData As Integer

        nData = INT_NODATA

        strData = strData.Trim

        If strData.Length < 1 Then
            Return nData
        End If

        Try
            ' Overflow such as "3000000000" or non-numeric text is swallowed and returns
            ' INT_NODATA.
            nData = Integer.Parse(strData)
        Catch

        End Try

        Return nData

    End Function

    ' <COMMENT>
    '  FUNCTION : 문자열을 double형으로 변환
    '
    '  PARAMETER
    '   1) strData : 문자열
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function ConvertStringToDouble(ByVal strData As String) As Double

        Dim dblData As Double

        dblData = Double.NaN

        strData = strData.Trim

        If strData.Length < 1 Then
            Return dblData
        End If

        Try
            ' Parsing follows the current culture, so the decimal separator depends on machine
            ' settings; any failure leaves NaN.
            dblData = Double.Parse(strData)
        Catch

        End Try

        Return dblData

    End Function

    ' <COMMENT>
    '  FUNCTION : 문자열을 DateTime형으로 변환
    '
    '  PARAMETER
    '   1) strData : 문자열
    '
    '  RETURN : 변환된 문자열
    ' </COMMENT>
    Private Function ConvertStringToDateTime(ByVal strData As String) As Date

        Dim dtData As DateTime

        dtData = m_dtErrDateTime
        strData = strData.Trim
        If strData.Length < 1 Then
            Return dtData
        End If

        Try
            ' Also culture-dependent; unparsable text returns m_dtErrDateTime unchanged.
            dtData = DateTime.Parse(strData)
        Catch

        End Try

        Return dtData

    End Function

End Class
