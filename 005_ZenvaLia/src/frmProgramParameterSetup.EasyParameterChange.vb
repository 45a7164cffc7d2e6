' Controls which parameter-sheet cells can be edited for the angle lower-limit repeat check, and
' validates values typed into the easy-parameter controls. setEnable_P14_6_BTR_MON_FUNCTION reads
' the fastening method in row 6 and the drive control in row 50, then enables or disables row 152
' and rows 153-156. uctParaEasy_Change checks a non-empty entry with checkNumCheck. A rejected or
' empty entry restores BefText.
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports FarPoint.Win.Spread.Model
Imports ZenvaLia.MdlHNRHeader.stcProject
Imports FarPoint.Win.Spread.DrawingSpace
Imports ZenvaLia.frmProgramParameterSetup_Control
Imports System.Runtime.InteropServices
Imports ZenvaLia.Models

Partial Public Class frmProgramParameterSetup
	Inherits System.Windows.Forms.Form

	'2019/1/17

	'//<--2019.01.11 ジャグリングトルクチェック追加
	'//-->2019.01.11

	Private Sub setEnable_P14_6_BTR_MON_FUNCTION(ByVal idx As Integer)
		Dim blnFlg As Boolean
		'period 151 -> 152
		If _ModelFunctionLimit.ModeInspectionTorque = True Then
			'電動ライトmoreVer14ではアングル下限n回確認機能のパラメーターはperiod120パラメーターに変更
			If isLiteMoreVer14(GL_System.Project(PIdx), 0, "") = False Then Exit Sub
			' Sheet columns are offset by 3 from idx, so idx 0 maps to column 3.
			Dim colIdx As Integer = 3 + idx
			' Torque and ReverseAngle disable row 152 and leave blnFlg False, so rows 153-156 are
			' disabled too.
			If FpSpread1_Sheet1.GetValue(6, colIdx) = en_FasteningMethod.Torque OrElse FpSpread1_Sheet1.GetValue(6, colIdx) = en_FasteningMethod.ReverseAngle Then
				setCellStatus_SpreadProgpara(152, colIdx, False)  'P14-6 アングル下限n回確認機能ON/OFF
				blnFlg = False
			Else
				' Pulse drive control disables row 152. Otherwise row 152 is enabled and its own
				' on/off value decides the dependent rows.
				If FpSpread1_Sheet1.GetValue(50, colIdx) <> en_DriveControl.Pulse Then
					setCellStatus_SpreadProgpara(152, colIdx, True)  'P14-6 アングル下限n回確認機能ON/OFF
					If FpSpread1_Sheet1.GetValue(152, colIdx) <> en_OffOn.swOff Then 'ON
						blnFlg = True
					Else
						blnFlg = False
					End If
				Else
					blnFlg = False
					setCellStatus_SpreadProgpara(152, colIdx, blnFlg)  'P14-6 アングル下限n回確認機能ON/OFF
				End If
			End If
			' Rows 153-156 are editable only when row 152 is enabled and not set to swOff.
			setCellStatus_SpreadProgpara(153, colIdx, blnFlg)  'P14-7 アングル下限回数の設定
			setCellStatus_SpreadProgpara(154, colIdx, blnFlg)  'P14-7 アングル下限回数の設定
			setCellStatus_SpreadProgpara(155, colIdx, blnFlg)  'P14-7 アングル下限回数の設定
			setCellStatus_SpreadProgpara(156, colIdx, blnFlg)  'P14-7 アングル下限回数の設定
		End If
	End Sub

	'<2019.2.20 add
	Private Sub uctParaEasy_Change(uctParaSet As uctParaSetting, sender As Object, e As ChangeEventArgs) Handles uctParaEasy_P03_4.Change, uctParaEasy_P03_9.Change, uctParaEasy_P03_7.Change, uctParaEasy_P03_10.Change, uctParaEasy_P03_11.Change, uctParaEasy_P06_3.Change, uctParaEasy_P06_2.Change, uctParaEasy_P04_4.Change, uctParaEasy_P04_2.Change
		' Without a sheet model there is no row 50 value to validate against, so the change is
		' ignored.
		If IsNothing(spdDataModelSheet) = True Then Exit Sub
		If uctParaSet.Value IsNot Nothing _
				AndAlso uctParaSet.Value <> String.Empty Then
			Dim blnRet As Boolean
			' Only the first linked row and column are used. The drive control comes from row 50
			' of that column.
			blnRet = _MyControl.checkNumCheck(uctParaSet.LinkedRow(0), _
																				uctParaSet.Value, _
																				spdDataModelSheet.GetValue(50, uctParaSet.LinkedColumn(0)), _
																				blnPulseTool, _
																				blnPulseOnlyTool)
			If blnRet = False Then
				'NG
				uctParaSet.Value = uctParaSet.BefText
			Else
				' A value that passes the check is committed through SetValue.
				uctParaSet.SetValue(True, uctParaSet.Value)
			End If
		Else
			'nothing
			uctParaSet.Value = uctParaSet.BefText
		End If

	End Sub

	'//-->2019.2.20

End Class
