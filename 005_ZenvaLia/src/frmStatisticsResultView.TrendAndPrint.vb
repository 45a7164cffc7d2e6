' Builds a landscape print job of the statistics result view by writing a line-oriented temporary
' file, then passing that file to PrintOutMultiYoko. Each line is a numeric code followed by a
' comma and a payload. The handler first saves both charts as bitmap files, because two code-17
' lines in the print file point at those image paths. It then writes header lines, torque and
' angle statistic and judge tables, and one row per trend record from m_eoStatTrend. After
' printing returns, it deletes the two bitmaps. StatTrend holds one time-stamped set of four trend
' values that the print loop reads by fixed index.
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports System.Math
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.Model

Partial Public Class frmStatisticsResultView
	Inherits System.Windows.Forms.Form

#Region " Statistics Result Structure "
	''' <summary>
	''' One trend sample: a timestamp plus four values, read by the print loop as /X TRQ, /X ANG, R
	''' TRQ and R ANG, in index order 0 to 3.
	''' </summary>
	Private Structure StatTrend
		Public m_dtDateTime As Date									'データ発生時間
		''' <summary>
		''' Stays Nothing until Initialize runs, so any instance that is indexed must have been
		''' initialized first.
		''' </summary>
		Public m_dblData() As Double								'統計値

		''' <summary>
		''' Allocates exactly four slots (indexes 0 to 3) and marks each one as not yet computed
		''' with NaN, so a sample that never receives a value still has a defined content for
		''' formatting.
		''' </summary>
		Public Sub Initialize()
			ReDim m_dblData(3)
			m_dblData(0) = Double.NaN
			m_dblData(1) = Double.NaN
			m_dblData(2) = Double.NaN
			m_dblData(3) = Double.NaN
		End Sub
	End Structure
#End Region

#Region " ProcYokoSak "
'名前_横向き印刷

	Private Sub ButtonPri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPri.Click
'********************************************************************************
'*	機能　: 統計結果グラフを横向きで印刷する
'*	引数　: Nothing
'*	戻値　: Nothing 
'********************************************************************************
		Dim strPictureDir As String									'イメージ格納ディレクトリ
		Dim strPicPath() As String									'イメージファイルパス()
		Dim strTempPath As String									'一時ファイル格納ディレクトリパス
		Dim strFileName As String									'一時ファイル格納名称
		Dim strWork As String
		Dim strDataD() As String									'印字データ()
		Dim nCount As Integer										'カウント
		Dim dtPrtDateTime As Date				'印刷時間
		Dim nPage As Integer		'頁

		' Only the directory part of the configured statistics picture path is used, so the file
		' name in that setting is ignored and the bitmaps get generated names.
		strPictureDir = System.IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_STATISTICSRESULT_PIC)
		' Adds a trailing backslash when it is missing, so plain concatenation lands inside the
		' directory: "C:\pic" becomes "C:\pic\", while "C:\pic\" is left unchanged.
		If Strings.Right(strPictureDir, 1) <> "\" Then
			strPictureDir = strPictureDir & "\"
		End If

		ReDim strPicPath(2)
		' Now is read separately for each path, and the _01 and _02 suffixes keep the two names
		' distinct even when both reads fall in the same second.
		strPicPath(0) = strPictureDir & "EH2_StaResultPic_" & Now.ToString("yyyy-MM-dd-HHmmss") & "_01.bmp"
		strPicPath(1) = strPictureDir & "EH2_StaResultPic_" & Now.ToString("yyyy-MM-dd-HHmmss") & "_02.bmp"
		' The images must exist on disk before printing, because the code-17 lines written below
		' only carry their paths; chart 0 goes to _01 and chart 1 goes to _02.
		m_eoChart(0).SaveImage(strPicPath(0), System.Drawing.Imaging.ImageFormat.Bmp)
		m_eoChart(1).SaveImage(strPicPath(1), System.Drawing.Imaging.ImageFormat.Bmp)

		Call prtWidthSet()

		strTempPath = GetBRIRITECSystemPath("\Temp")										'一時ファイル格納ディレクトリパス
		' A fixed file name in the Temp folder, opened with append set to False, so each print
		' overwrites the previous job file.
		strFileName = strTempPath & "\Print_StatisticsHistory.dat"									'一時ファイル格納名称

		' Writes with the system default ANSI code page. Every line is ended explicitly with
		' vbCrLf, not with WriteLine.
		Dim sw As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.Default)
		' A scratch buffer reused for every printed row; each row refills only the slots it needs,
		' starting from index 0.
		ReDim strDataD(20)									'印字データ()

		'------------------------------------------------------------------------------------------------
		'	ヘッダー部位印字

		nCount = 1
		' Header lines use codes 1, 2, 4, 5 and 6, one code per line, with the text after the
		' comma.
		strWork = nCount & "," & "STATISTICS RESULT HISTORY"
		sw.Write(strWork & vbCrLf)

		nCount = 2
		strWork = nCount & "," & "PROJECT NAME : " & GL_System.Project(PIdx).Name
		sw.Write(strWork & vbCrLf)

		nCount = 4
		strWork = ConvertIntToString(m_nTargetID)
		strWork = nCount & "," & "SPD No. : " & strWork
		sw.Write(strWork & vbCrLf)

		nCount = 5
		strWork = ConvertIntToString(m_nTargetCH)
		strWork = nCount & "," & "CH No.  : " & strWork
		sw.Write(strWork & vbCrLf)

		nCount = 6
		' READ CONDITION prints OK only when m_bLoad is True; any other state prints NG.
		If m_bLoad = True Then
			strWork = "OK"
		Else
			strWork = "NG"
		End If
		strWork = nCount & "," & "READ CONDITION : " & strWork
		sw.Write(strWork & vbCrLf)

		'------------------------------------------------------------------------------------------------
		'トルク＆角度統計データ印字
		nCount = 15
		' Code 15 marks a section title row. The TRQ and ANG titles are each given a width of 28,
		' so they sit above the two column groups that follow.
		strDataD(0) = "[STATISTICS TRQ]"
		strDataD(1) = "[STATISTICS ANG]"

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 28, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(1), 28, 0) & " "
		sw.Write(strWork & vbCrLf)

		nCount = 16
		' Each code-16 statistic row puts the torque triple (label, value, unit) beside the angle
		' triple, with widths 8, 10 and 8 per triple. Rows use indexes 0 to 10 in order, so the
		' four statistic arrays need at least 11 entries each.
		strDataD(0) = "/X"
		strDataD(1) = m_estrTrqStatData(0)
		strDataD(2) = m_estrTrqStatUnit(0)

		strDataD(3) = "/X"
		strDataD(4) = m_estrAngStatData(0)
		strDataD(5) = m_estrAngStatUnit(0)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)


		' nCount stays at 16 for every data row; only the label and the array index change from
		' row to row.
		nCount = 16
		strDataD(0) = "/R"
		strDataD(1) = m_estrTrqStatData(1)
		strDataD(2) = m_estrTrqStatUnit(1)

		strDataD(3) = "/R"
		strDataD(4) = m_estrAngStatData(1)
		strDataD(5) = m_estrAngStatUnit(1)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)


		nCount = 16
		strDataD(0) = "X-UCL"
		strDataD(1) = m_estrTrqStatData(2)
		strDataD(2) = m_estrTrqStatUnit(2)

		strDataD(3) = "X-UCL"
		strDataD(4) = m_estrAngStatData(2)
		strDataD(5) = m_estrAngStatUnit(2)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)


		nCount = 16
		strDataD(0) = "X-LCL"
		strDataD(1) = m_estrTrqStatData(3)
		strDataD(2) = m_estrTrqStatUnit(3)

		strDataD(3) = "X-LCL"
		strDataD(4) = m_estrAngStatData(3)
		strDataD(5) = m_estrAngStatUnit(3)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)


		nCount = 16
		strDataD(0) = "R-UCL"
		strDataD(1) = m_estrTrqStatData(4)
		strDataD(2) = m_estrTrqStatUnit(4)

		strDataD(3) = "R-UCL"
		strDataD(4) = m_estrAngStatData(4)
		strDataD(5) = m_estrAngStatUnit(4)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "R-LCL"
		strDataD(1) = m_estrTrqStatData(5)
		strDataD(2) = m_estrTrqStatUnit(5)

		strDataD(3) = "R-LCL"
		strDataD(4) = m_estrAngStatData(5)
		strDataD(5) = m_estrAngStatUnit(5)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "SIGMA"
		strDataD(1) = m_estrTrqStatData(6)
		strDataD(2) = m_estrTrqStatUnit(6)

		strDataD(3) = "SIGMA"
		strDataD(4) = m_estrAngStatData(6)
		strDataD(5) = m_estrAngStatUnit(6)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "Cp"
		strDataD(1) = m_estrTrqStatData(7)
		strDataD(2) = m_estrTrqStatUnit(7)

		strDataD(3) = "Cp"
		strDataD(4) = m_estrAngStatData(7)
		strDataD(5) = m_estrAngStatUnit(7)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "Cpk"
		strDataD(1) = m_estrTrqStatData(8)
		strDataD(2) = m_estrTrqStatUnit(8)

		strDataD(3) = "Cpk"
		strDataD(4) = m_estrAngStatData(8)
		strDataD(5) = m_estrAngStatUnit(8)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "USL"
		strDataD(1) = m_estrTrqStatData(9)
		strDataD(2) = m_estrTrqStatUnit(9)

		strDataD(3) = "USL"
		strDataD(4) = m_estrAngStatData(9)
		strDataD(5) = m_estrAngStatUnit(9)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "LSL"
		strDataD(1) = m_estrTrqStatData(10)
		strDataD(2) = m_estrTrqStatUnit(10)

		strDataD(3) = "LSL"
		strDataD(4) = m_estrAngStatData(10)
		strDataD(5) = m_estrAngStatUnit(10)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		nCount = 16
		' An all-empty row that keeps only the column spacing, separating the statistics table
		' from the judge table.
		strDataD(0) = ""
		strDataD(1) = ""
		strDataD(2) = ""

		strDataD(3) = ""
		strDataD(4) = ""
		strDataD(5) = ""

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 8, 0) & " " & Hidarizume(strDataD(1), 10, 0) & " " & Hidarizume(strDataD(2), 8, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(3), 8, 0) & " " & Hidarizume(strDataD(4), 10, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "			'印字情報(39バイト実施分)

		sw.Write(strWork & vbCrLf)

		'------------------------------------------------------------------------------------------------
		'トルク＆角度判定印字
		nCount = 15
		' The judge section title row uses widths 33, 17 and 17, matching the 16+16 info pair and
		' the two 8+8 judge pairs in the rows below.
		strDataD(0) = "[INFO]"
		strDataD(1) = "[JUDGE TRQ]"
		strDataD(2) = "[JUDGE ANG]"

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 33, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(1), 17, 0) & " "
		strWork = strWork & Hidarizume(strDataD(2), 17, 0) & " "
		sw.Write(strWork & vbCrLf)

		nCount = 16
		' Each judge row combines one info item (label and value, each width 16) with the torque
		' and angle judge entries at the same index. Indexes 0 to 7 are read, so both judge arrays
		' need at least eight entries.
		strDataD(0) = "STAT SELECT"
		strDataD(1) = m_strStatSelect
		strDataD(2) = "/X"
		strDataD(3) = m_estrTrqJudgeData(0)
		strDataD(4) = "/X"
		strDataD(5) = m_estrAngJudgeData(0)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "TREND MON"
		strDataD(1) = m_strTrendMon
		strDataD(2) = "R"
		strDataD(3) = m_estrTrqJudgeData(1)
		strDataD(4) = "R"
		strDataD(5) = m_estrAngJudgeData(1)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "SUB G.SIZE"
		' Integer settings pass through ConvertIntToString so they print as text in the 16-wide
		' value column.
		strDataD(1) = ConvertIntToString(m_nSubGSize)
		strDataD(2) = "Cp"
		strDataD(3) = m_estrTrqJudgeData(2)
		strDataD(4) = "Cp"
		strDataD(5) = m_estrAngJudgeData(2)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = "SAMPLE SIZE"
		strDataD(1) = ConvertIntToString(m_nSampleSize)
		strDataD(2) = "Cpk"
		strDataD(3) = m_estrTrqJudgeData(3)
		strDataD(4) = "Cpk"
		strDataD(5) = m_estrAngJudgeData(3)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		' From here on the info column is blank, because there are only four info items but eight
		' judge entries.
		strDataD(0) = ""
		strDataD(1) = ""
		strDataD(2) = "TR /X"
		strDataD(3) = m_estrTrqJudgeData(4)
		strDataD(4) = "TR /X"
		strDataD(5) = m_estrAngJudgeData(4)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = ""
		strDataD(1) = ""
		strDataD(2) = "TR R"
		strDataD(3) = m_estrTrqJudgeData(5)
		strDataD(4) = "TR R"
		strDataD(5) = m_estrAngJudgeData(5)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = ""
		strDataD(1) = ""
		strDataD(2) = "TR //X"
		strDataD(3) = m_estrTrqJudgeData(6)
		strDataD(4) = "TR //X"
		strDataD(5) = m_estrAngJudgeData(6)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		nCount = 16
		strDataD(0) = ""
		strDataD(1) = ""
		strDataD(2) = "TR /R"
		strDataD(3) = m_estrTrqJudgeData(7)
		strDataD(4) = "TR /R"
		strDataD(5) = m_estrAngJudgeData(7)

		strWork = nCount.ToString & ","
		strWork = strWork & Hidarizume(strDataD(0), 16, 0) & " " & Hidarizume(strDataD(1), 16, 0) & " "			'印字情報(39バイト実施分)
		strWork = strWork & Hidarizume(strDataD(2), 8, 0) & " " & Hidarizume(strDataD(3), 8, 0) & " "
		strWork = strWork & Hidarizume(strDataD(4), 8, 0) & " " & Hidarizume(strDataD(5), 8, 0) & " "

		sw.Write(strWork & vbCrLf)

		'------------------------------------------------------------------------------------------------
		'データ区切り（タイトル用）
		nCount = 17

		' Code-17 lines carry an image path plus two fixed numbers. They are written in chart
		' order, _01 before _02, so the charts print in that sequence.
		strWork = nCount & "," & strPicPath(0)
		strWork = strWork & ",1800,500"
		sw.Write(strWork & vbCrLf)

		nCount = 17

		strWork = nCount & "," & strPicPath(1)
		strWork = strWork & ",1800,500"
		sw.Write(strWork & vbCrLf)

		'------------------------------------------------------------------------------------------------
		'データ区切り（終了）

		nCount = 0
		' A code-0 line with an empty payload separates the header, tables and charts from the
		' trend listing that follows.
		strWork = nCount & ","
		sw.Write(strWork & vbCrLf)

		'------------------------------------------------------------------------------------------------
		'主データ印字
		nCount = 15
		' This assignment is overwritten before it is used; the header row is rebuilt from the
		' code below.
		strWork = nCount.ToString & ","

		strDataD(0) = "NO."
		strDataD(1) = "DATE"
		strDataD(2) = "/X TRQ"
		strDataD(3) = "/X ANG"
		strDataD(4) = "R TRQ"
		strDataD(5) = "R ANG"

		strWork = nCount.ToString & ","
		' Header and data rows share the same widths (4, 19, then four times 10) and the same
		' second argument, 2 or 0, so the columns line up. The DATE column is followed by three
		' spaces instead of one.
		strWork = strWork & Hidarizume(strDataD(0), 4, 2) & " " & Hidarizume(strDataD(1), 19, 0) & "   "
		strWork = strWork & Hidarizume(strDataD(2), 10, 2) & " " & Hidarizume(strDataD(3), 10, 2) & " "
		strWork = strWork & Hidarizume(strDataD(4), 10, 2) & " " & Hidarizume(strDataD(5), 10, 2) & " "

		sw.Write(strWork & vbCrLf)

		' Writes one code-16 row per trend record, indexes 0 to m_nTrendDataCount minus 1, so
		' m_eoStatTrend must hold at least that many records. A count of zero prints only the
		' column header. Despite its name, nPage is the row index here.
		For nPage = 0 To m_nTrendDataCount - 1
			' Row numbers are 1-based: index 0 prints as "1".
			strDataD(0) = (nPage + 1).ToString
			dtPrtDateTime = m_eoStatTrend(nPage).m_dtDateTime
			' A record whose time equals m_dtErrDateTime gets an empty DATE cell, while its four
			' values are still printed.
			If dtPrtDateTime = m_dtErrDateTime Then
				strDataD(1) = ""
			Else
				strDataD(1) = dtPrtDateTime.ToString("yyyy/MM/dd HH:mm:ss")
			End If
			' Torque values (slots 0 and 2) use m_nTrqDP(0) and angle values (slots 1 and 3) use
			' m_nAngDP(0). In every case only the first decimal-place entry is used.
			strDataD(2) = ConvertDoubleToString(m_eoStatTrend(nPage).m_dblData(0), m_nTrqDP(0))
			strDataD(3) = ConvertDoubleToString(m_eoStatTrend(nPage).m_dblData(1), m_nAngDP(0))
			strDataD(4) = ConvertDoubleToString(m_eoStatTrend(nPage).m_dblData(2), m_nTrqDP(0))
			strDataD(5) = ConvertDoubleToString(m_eoStatTrend(nPage).m_dblData(3), m_nAngDP(0))

			nCount = 16
			strWork = nCount.ToString & ","
			strWork = strWork & Hidarizume(strDataD(0), 4, 2) & " " & Hidarizume(strDataD(1), 19, 0) & "   "
			strWork = strWork & Hidarizume(strDataD(2), 10, 2) & " " & Hidarizume(strDataD(3), 10, 2) & " "
			strWork = strWork & Hidarizume(strDataD(4), 10, 2) & " " & Hidarizume(strDataD(5), 10, 2) & " "

			sw.Write(strWork & vbCrLf)
		Next

		' Closing flushes and releases the file before PrintOutMultiYoko reads it. Printing before
		' this point could see a partly written file.
		sw.Close()

		' The file name and 1.0F are the only inputs to the print step; everything printed comes
		' from the file and the bitmaps it references.
		Call PrintOutMultiYoko(strFileName, 1.0F)
		'------------------------------------------------------------------------------------------------

		Call eraseFile(strPicPath(0))
		' The bitmaps are erased only after the print call returns, so the image paths in the file
		' stay valid while printing runs.
		Call eraseFile(strPicPath(1))

	End Sub
#End Region

	'---------------------------------------------------------------------------------------------
	'フォーカスの制御
	Private Sub FpSpreadJudge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadJudge.Enter
		' When the judge grid receives focus, its containing form is brought to the front and
		' activated.
		FpSpreadJudge.FindForm().Activate()											'FpSpreadにフォーカスを立てる
	End Sub

	'---------------------------------------------------------------------------------------------
	'フォーカスの制御
	Private Sub FpSpreadResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadResult.Enter
		' Does the same for the result grid: entering it activates the form that owns it.
		FpSpreadResult.FindForm().Activate()											'FpSpreadにフォーカスを立てる
	End Sub
End Class
