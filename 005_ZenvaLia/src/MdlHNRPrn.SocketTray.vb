' Writes the socket tray parameter print data for one spindle of a project to a fixed text file in
' the system Temp folder, replacing any earlier file. Each output line is a numeric code, a comma
' and the text for that line. A three-line header comes first, then the socket tray selection.
' Only when the selection is 1 does it go on to the socket number, the mode and a per-socket
' table, plus a 99-row channel table when the mode is 0.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

Partial Module MdlHNRPrn
	
	'*******************************************************************************
    ' Procedure:PrintDataOutSocketTray
    ' Overview: ソケットトレイパラメータ出力
    ' Arguments: pro:プロジェクトデータ
	Public Function PrintDataOutSocketTray(ByVal pro As MdlHNRHeader.STR_PROJECT, ByVal SIdx As Integer) As Boolean
		'-------------------------------------------------------------------------------
		'	機能　：　印刷用出力データ(ソケットトレイパラメータ印刷データ)作成関数
		'	返り値：　True=正常終了,False=エラー発生
		'	機能説明　：　ソケットトレイパラメータ印刷データを作成する
		'	備　考　：
		'-------------------------------------------------------------------------------
		'''''2005.07.15 追加
		Dim strTerm As System.Collections.ArrayList
		
		Dim strFileName As String
		Dim cnt As Integer
		
		Dim strWork As String
		Dim strStr() As String
		Dim strLine As String
		
		Dim bRet As Boolean = True
		
		'------------------------------------------------------------------------------------------------------------
		strTerm = ConstantDataReadDBComboData("CommonNoSettingList") 'COMBOBOX用文字列取得
		
		' The file name is fixed, so each call overwrites the output of the previous call.
		strFileName = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\Print_SocketTrayParameter.dat"
		
		' Append is False, so the file is truncated; Encoding.Default writes in the system's ANSI
		' code page.
		Dim fio As New StreamWriter(strFileName, False, System.Text.Encoding.Default)
		
		' Option Strict Off lets the first combo list entry go straight into a String array; its
		' element 1 is the text shown for any table entry equal to 0.
		strStr = strTerm(0)
		
		With pro.Spindle(SIdx)
			
			'1行目 タイトル
			cnt = 1
			fio.Write(cnt & ",SOCKET TRAY PARAMETER" & vbNewLine)
			
			'2行目 プロジェクト名
			cnt = 2
			fio.Write(cnt & ",PROJECT NAME : " & pro.Name & vbNewLine)
			
			' 3行目 プロジェクトスピンドル
			cnt = 3
			fio.Write(cnt & ",SPD NO.#" & (pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS) & vbNewLine)
			
			'4行目セットタイトル
			cnt = 10
			fio.Write(cnt & ",S23 SOCKET TRAY" & vbNewLine)
			
			cnt = 12
			fio.Write(cnt & ",1.SOCKET TRAY SELECT" & vbNewLine)
			
			cnt = 11
			fio.Write(cnt & "," & LIST_ON_SW(.SocketTraySetupData.SocketTraySel) & vbNewLine)
			
			'ソケットトレイ選択 = 有り
			If .SocketTraySetupData.SocketTraySel = 1 Then
				'Soket Number
				cnt = 12
				fio.Write(cnt & ",2.SOCKET NUMBER" & vbNewLine)
				
				cnt = 11
				fio.Write(cnt & "," & .SocketTraySetupData.SocketNumber & vbNewLine)
				
				'ModeSelect
				cnt = 12
				fio.Write(cnt & ",3.MODE SELECT" & vbNewLine)
				
				cnt = 11
				' The stored mode is shown one higher, so ModeSelect 0 prints MODE1 and 1 prints
				' MODE2.
				fio.Write(cnt & ",MODE" & (.SocketTraySetupData.ModeSelect + 1).ToString() & vbNewLine)
				
				cnt = 12
				' An empty code 12 line and an empty code 11 line act as a blank separator pair,
				' as they do after each table row.
				fio.Write(cnt & ",")
				fio.Write(vbNewLine)
				
				cnt = 11
				fio.Write(cnt & ",")
				fio.Write(vbNewLine)
				
				'Socket Tray Table
				cnt = 10
				fio.Write(cnt & ",SOCKET TRAY TABLE" & vbNewLine)
				' The two leading spaces appear only on the heading line, not on the data rows.
				strLine = "  "
				'タイトル　出力
				strLine = strLine & Hidarizume("VALID", 10, 0) & Hidarizume("SOCKET NO", 10, 0) & Hidarizume("SOCKET NAME", 32, 0)
				' The CH NO column appears only in mode 1, and each row below adds it under the
				' same condition.
				If (.SocketTraySetupData.ModeSelect = 1) Then
					strLine = strLine & Hidarizume("CH NO", 10, 0)
				End If
				cnt = 15
				fio.Write(cnt & "," & strLine & vbNewLine)
				
                ' Writes SocketNumber rows, capped at 24: with SocketNumber 5, the loop exits when
                ' i reaches 5, after rows 1 to 5. Zero or less writes no rows.
                For i As Integer = 0 To 23
                    If .SocketTraySetupData.SocketNumber - 1 < i Then Exit For
                    strLine = ""
                    strLine = Hidarizume(LIST_VALID_SW(.SocketTraySetupData.SocketPosSelTable(i)), 10, 0) & _
                              Hidarizume((i + 1).ToString(), 10, 0) & Hidarizume(.SocketTraySetupData.SocketName(i), 32, 0)
                    'ModeSelect,＝1
                    If (.SocketTraySetupData.ModeSelect = 1) Then
                        strWork = .SocketTraySetupData.SocketTable(i).ToString()
                        ' A channel value of 0 is shown as the combo list text instead of "0".
                        If .SocketTraySetupData.SocketTable(i) = 0 Then strWork = strStr(1)
                        strLine = strLine & Hidarizume(strWork, 10, 0)
                    End If
                    cnt = 12
                    fio.Write(cnt & "," & strLine & vbNewLine)
                    '改行
                    cnt = 11
                    fio.Write(cnt & ",")
                    fio.Write(vbNewLine)
                Next
				' ソケット位置制御選択 = 無し
				If (.SocketTraySetupData.ModeSelect = 0) Then
					cnt = 12
					fio.Write(cnt & ",")
					fio.Write(vbNewLine)
					
					cnt = 11
					fio.Write(cnt & ",")
					fio.Write(vbNewLine)
					
					'テーブルタイトル　出力
					strLine = "  "
					strLine = strLine & Hidarizume("CH NO", 10, 0) & Hidarizume("SOCKET NO", 10, 0) & Hidarizume("SOCKET NAME", 32, 0)
					cnt = 15
					fio.Write(cnt & "," & strLine & vbNewLine)
					
					' All 99 channels are listed, whatever SocketNumber is.
					For j As Integer = 0 To 98
						strLine = ""
						strLine = Hidarizume((j + 1).ToString(), 10, 0)
						If (.SocketTraySetupData.SocketTable(j) = 0) Then
							strLine = strLine & Hidarizume(strStr(1), 10, 0)
						Else
							' A nonzero entry is a 1-based socket number, so a value of 3 shows
							' the name stored at SocketName(2).
							strLine = strLine & Hidarizume(.SocketTraySetupData.SocketTable(j).ToString(), 10, 0) & Hidarizume(.SocketTraySetupData.SocketName(.SocketTraySetupData.SocketTable(j) - 1), 32, 0)
						End If
						cnt = 12
						fio.Write(cnt & "," & strLine & vbNewLine)
						
						cnt = 11
						fio.Write(cnt & ",")
						fio.Write(vbNewLine)
					Next 
				End If
			End If
		End With
		fio.Close()
		
		Return bRet
	End Function
End Module
