' Shared fieldbus helpers that build STR_FIELD signal tables from bitmaps, regroup them into
' 8-entry and 16-entry blocks, label addresses, resolve signal names from shared tables, map
' stored result data to display positions and look up virtual signals. Both CnvFieldbusData
' overloads start with CnvFieldbusIntToData, then reorder blocks and return a last index rounded
' to a 16-entry boundary. The virtual-signal lookups share a per-direction cursor that
' SetVirtualSearchIndex moves, so each search resumes just after the previous hit.
Option Strict Off
Option Explicit On

Partial Module MdlHNRCommon

#Region "-- Fieldbus用共通処理 --"

	'2012.04.17 -->
	'<---

	''' <summary>[名称]フィールドバスデータを変換<para />
	'''   [機能]既存データを変換する</summary>
	'''' <param name="uBitmap1">(INP)ビットマップ1</param>
	'''' <param name="tData1">(I/O)STR_FIELDデータ配列1</param>
	'''' <param name="uBitmap2">(INP)ビットマップ2</param>
	'''' <param name="tData2">(I/O)STR_FIELDデータ配列2</param>
	'''' <returns>変換後データの有効なデータ数</returns>
	Public Function CnvFieldbusData(ByVal uBitmap1() As UInteger, _
									ByRef tData1() As MdlHNRHeader.STR_FIELD, _
									ByVal uBitmap2() As UInteger, _
									ByRef tData2() As MdlHNRHeader.STR_FIELD) As Integer
		' Both tables are filled and packed, then every swap is applied to both in lockstep so
		' entry k of one stays aligned with entry k of the other. The result is a last index, not
		' a count, and both tables must reach at least that index.
		Dim ret As Integer
		Dim i As Integer
		Dim j As Integer
		Dim lData As UInteger
		Dim lShift As Integer
		Dim iDataUse As Integer
		Dim iStart As Integer
		Dim iEnd As Integer
		Dim iWordCount As Integer
		Dim bDataEmpty As Boolean
		Dim iUseData1 As Integer
		Dim iUseData2 As Integer
		Dim iEnable As Integer
		Dim iEmpty As Integer
		Dim tTmp As MdlHNRHeader.STR_FIELD


		ret = 0
		lData = 0
		i = 0
		lShift = 0
		iDataUse = 0
		iStart = 0
		iEnd = 0
		iWordCount = 0
		bDataEmpty = False
		iUseData1 = 0
		iUseData2 = 0
		iEnable = 0

		'変換
		Call CnvFieldbusIntToData(uBitmap1, tData1)
		Call CnvFieldbusIntToData(uBitmap2, tData2)

		''比較のために、末尾の確定(=1)部分を取得する
		''-- 2010.04.22 -->
		For i = UBound(tData1) To 0 Step -1
			If tData1(i).bSpace = False Then '<u><black> <u> SpaceFlag Check 2013.9.17
				iUseData1 = i
				Exit For
			End If
		Next

		'詰め処理
		Call FieldbusCnvSpace(UBound(tData1), tData1)

		For i = UBound(tData2) To 0 Step -1
			If tData2(i).bSpace = False Then '<u><black> <u> SpaceFlag Check 2013.9.17
				iUseData2 = i
				Exit For
			End If
		Next

		'データ
		'詰め処理
		Call FieldbusCnvSpace(UBound(tData2), tData2)

		'データ数取得
		iEnable = CInt(IIf(iUseData1 < iUseData2, iUseData2, iUseData1))
		iEnable = iEnable + 1

		'2009.09.16 -->
		'変換単位を16に合わせる
		If iEnable Mod 16 Then
			iEnable = (iEnable \ 16 + 1) * 16
		End If
		iEnable = iEnable - 1
		'<--

		j = 0
		' When entry i is a bit type (iType 0) or a space in either table, the four swaps exchange
		' i..i+3 with i+7..i+4, which reverses the whole 8-entry block.
		iEmpty = 0

		'-- 2011.05.26 -->
		For i = 0 To iEnable Step 8
			'空きデータがある場合-->
			If tData1(i).iType = 0 Or tData1(i).bSpace = True Or tData2(i).iType = 0 Or tData2(i).bSpace = True Then
				'=== 2011.05.25 ===
				iEmpty = i + 7
				For j = i To i + 3

					tTmp = tData1(iEmpty)
					tData1(iEmpty) = tData1(j)
					tData1(j) = tTmp

					tTmp = tData2(iEmpty)
					tData2(iEmpty) = tData2(j)
					tData2(j) = tTmp

					iEmpty = iEmpty - 1
				Next
			End If
		Next

		'=== 2011.05.26 ===
		For i = 0 To iEnable Step 16
			'空きデータがある場合-->
			If (tData1(i).iType = 0 Or tData1(i).bSpace = True) And (tData1(i + 8).iType = 0 Or tData1(i + 8).bSpace = True) And _
			   ((tData2(i).iType = 0 Or tData2(i).bSpace = True) And (tData2(i + 8).iType = 0 Or tData2(i + 8).bSpace = True)) Then
				' A 16-entry block changes only when entries i and i+8 are bit type or space in
				' both tables. Its halves are then exchanged and all 16 entries get bHighByte.
				' This reads up to i+15, which the 16-boundary rounding allows.
				For j = i To i + 7

					'上のデータを下のデータにズラシ
					iEmpty = j + 8
					tTmp = tData1(iEmpty)
					tData1(iEmpty) = tData1(j)
					tData1(j) = tTmp
					'上のデータ分のbHighByteを設定
					tData1(iEmpty).bHighByte = True
					tData1(j).bHighByte = True


					tTmp = tData2(iEmpty)
					tData2(iEmpty) = tData2(j)
					tData2(j) = tTmp
					'上のデータ分のbHighByteを設定
					tData2(iEmpty).bHighByte = True
					tData2(j).bHighByte = True

				Next
			End If
		Next
		'========================================
		'<--
		CnvFieldbusData = iEnable
	End Function

	''' <summary>[名称]フィールドバスデータを変換<para />
	'''   [機能]既存データを変換する(サイズが異なる場合)</summary>
	'''' <param name="uBitmap">(INP)ビットマップ</param>
	'''' <param name="tData">(I/O)STR_FIELDデータ配列</param>
	'''' <returns>変換後データの有効なデータ数</returns>
	Public Function CnvFieldbusData(ByVal uBitmap() As UInteger, ByRef tData() As MdlHNRHeader.STR_FIELD) As Integer
		' Single-table version: it types runs of spaces as BYTE or WORD, reverses and half-swaps
		' blocks, and returns the last index of the 16-entry boundary covering the last non-space
		' entry, or -1 if all entries are spaces.
		Dim ret As Integer
		Dim i As Integer
		Dim j As Integer
		Dim lData As UInteger
		Dim lShift As Integer
		Dim iDataUse As Integer
		Dim iStart As Integer
		Dim iEnd As Integer
		Dim bDataEmpty As Boolean
		Dim iCount As Integer
		Dim iEnable As Integer
		Dim iEmpty As Integer
		Dim tTmp As MdlHNRHeader.STR_FIELD


		ret = 0
		lData = 0
		i = 0
		lShift = 0
		iDataUse = 0
		iStart = 0
		iEnd = 0
		bDataEmpty = False

		'変換
		Call CnvFieldbusIntToData(uBitmap, tData)
		iEnable = UBound(tData)
		iCount = 0

		'１６ビット区切りで空きデータを検索
		'※空きデータ...データが確定されていない状態
		For i = 0 To iEnable Step 16
			'データ16ビット区切りで入力データ有無チェック
			bDataEmpty = False
			' The scan stops at the first non-space entry or at the table's end. The value of j at
			' that point is used below.
			For j = 0 To 15
				If i + j > iEnable Then
					bDataEmpty = True
					Exit For
				ElseIf tData(i + j).bSpace = False Then '<u><black> <u> SpaceFlag Check 2013.9.17
					bDataEmpty = True
					Exit For
				End If
			Next

			' If all 16 entries are spaces, the block becomes WORD (iType 2). If the scan stopped
			' at j of 8 or more, the low eight entries are spaces and become BYTE. Example: spaces
			' at 0..7 and data at 8 stop the scan at j = 8.
			If bDataEmpty = False Then
				'Word
				For j = 0 To 15
					If i + j > iEnable Then
						Exit For
					End If
					tData(i + j).iType = 2
				Next
			ElseIf j > 7 Then
				For j = 0 To 7
					If i + j > iEnable Then
						Exit For
					End If
					tData(i + j).iType = 1
				Next j
			Else
				' The data lies in the low eight entries, so the high eight become BYTE only if
				' all of them exist and are spaces. The write loop therefore runs only when i+15
				' is inside the table.
				bDataEmpty = False
				For j = 8 To 15
					If i + j > iEnable Then
						bDataEmpty = True
						Exit For
					ElseIf tData(i + j).bSpace = False Then '<u><black> <u> SpaceFlag Check 2013.9.17
						bDataEmpty = True
						Exit For
					End If
				Next
				'byte
				If bDataEmpty = False Then
					For j = 0 To 7
						tData(i + 8 + j).iType = 1
					Next
				End If
			End If
		Next i

		iEmpty = 0
		For i = 0 To UBound(tData) Step 8
			'空きデータがある場合-->Bit8つ分
			If tData(i).iType = 0 Or tData(i).bSpace = True Then '<u><black> <u> SpaceFlag Check 2013.9.17
				iEmpty = i + 7  '指定データ数の範囲内にあるスペースを検索するようにバグ修正
				If iEmpty > iEnable Then
					Exit For
				End If
				For j = i To i + 3
					'上のデータを下のデータにズラシ
					tTmp = tData(iEmpty)
					tData(iEmpty) = tData(j)
					tData(j) = tTmp
					iEmpty = iEmpty - 1
				Next
			End If
		Next

		' The condition reduces to iType = 0 at both i and i+8, so blocks typed BYTE or WORD above
		' are left in place. The limit iEnable - 15 keeps j + 8 inside the table.
		For i = 0 To iEnable - 15 Step 16
			'空きデータがある場合-->
			If (tData(i).iType = 0 Or tData(i).bSpace = True) And _
			   Not (tData(i).iType <> 0 And tData(i).bSpace = True) And _
			   (tData(i + 8).iType = 0 Or tData(i + 8).bSpace = True) And _
			   Not (tData(i + 8).iType <> 0 And tData(i + 8).bSpace = True) Then '<u><black> <u> SpaceFlag Check 2013.9.17
				For j = i To i + 7
					If j > iEnable Then
						Exit For
					End If
					'上のデータを下のデータにズラシ
					iEmpty = j + 8
					tTmp = tData(iEmpty)
					tData(iEmpty) = tData(j)
					tData(j) = tTmp
					'上のデータ分のbHighByteを設定
					tData(iEmpty).bHighByte = True
					tData(j).bHighByte = True
				Next
			End If
		Next

		' The result is recomputed from the reordered table. Example: a last non-space entry at 40
		' gives 41, which rounds up to 48, so 47 is returned.
		iEnable = -1
		For i = UBound(tData) To 0 Step -1
			If tData(i).bSpace = False Then '<u><black> <u> SpaceFlag Check 2013.9.17
				iEnable = i + 1
				If iEnable Mod 16 Then
					'２シグナル同時変換のため１テーブル３２単位で入力データ数を確定
					'10.13.26 FW 仮想信号をシグナルリスト末行へ移動
					iEnable = (iEnable \ 16 + 1) * 16
				End If
				iEnable = iEnable - 1
				Exit For
			End If
		Next

		CnvFieldbusData = iEnable
	End Function

	''' <summary>[名称]フィールドバスタイプ取得<para />
	'''   [機能]タイプから名称取得</summary>
	'''' <param name="iType">(INP)タイプ</param>
	'''' <returns>名称</returns>
	Public Function GetFieldbusType(ByVal iType As Integer) As String
		' Any type code outside 0 to 4 yields an empty string.
		Dim sTemp As String

		sTemp = ""

		Select Case iType
			Case 0
				sTemp = "BIT"
			Case 1
				sTemp = "BYTE"
			Case 2
				sTemp = "WORD"
			Case 3
				sTemp = "LONG"
			Case 4
				sTemp = "CHAR"
		End Select

		GetFieldbusType = sTemp
	End Function

	''' <summary>[名称]フィールドバス添え字取得<para />
	'''   [機能]タイプから名称取得</summary>
	'''' <param name="iType">(INP)タイプ</param>
	''' <param name="i1">(I/O)デバイス添え字</param>
	''' <param name="i2">(I/O)ビット位置添え字</param>
	''' <param name="bAllBit">(INP)ビットすべて表示するか</param>
	''' <param name="bLittleEndian">(INP)リトルエンディアンか</param>
	''' <returns>添え字</returns>
	Public Function GetIndex(ByVal iType As Integer, ByRef i1 As Integer, ByRef i2 As Integer, ByVal bAllBit As Boolean, ByVal bLittleEndian As Boolean, ByVal bHex As Boolean) As Object
		' Builds the label for the current i1/i2 position and then advances that cursor for the
		' given type. Callers walk a table by calling it repeatedly with the same variables.
		Dim sTemp As String
		Dim sDev As String
		Dim sHi As String
		Dim sLo As String

		GetIndex = ""

		If bLittleEndian Then
			sLo = "H"
			sHi = "L"
		Else
			sLo = "L"
			sHi = "H"
		End If
		' With bHex, the device is written as four decimal digits and gets an L/H suffix chosen by
		' i2 < 8. bLittleEndian swaps the two suffixes. Without bHex, the device is written as
		' four octal digits with no suffix, so i1 = 10 gives 0012.
		If bHex Then
			sTemp = "." + IIf(i2 < 8, sLo, sHi)
			sDev = i1.ToString("D4")
		Else
			sTemp = ""
			sDev = Convert.ToString(i1, 8).PadLeft(4, "0"c)
		End If

		Select Case iType
			Case 0
				Dim sFormat As String = CStr(IIf(bHex, "D2", "D1"))
				If bAllBit Then
					GetIndex = sDev & "." & i2.ToString(sFormat)
				Else
					' Example: with bHex set, big-endian, i1 = 12 and i2 = 10, the label is
					' 0012.H.02.
					GetIndex = sDev & sTemp & "." & (i2 Mod 8).ToString(sFormat)
				End If

			Case 1
				GetIndex = sDev & sTemp

			Case 2
				GetIndex = sDev

			Case 3
				GetIndex = sDev

			Case 4
				GetIndex = sDev & sTemp

			Case Else
				'skip
		End Select

		' A bit steps one position, BYTE and CHAR step eight, and WORD and LONG step the device by
		' 1 with bHex or by 2 without.
		Select Case iType
			Case 0
				i2 = i2 + 1

			Case 1
				i2 = i2 + 8

			Case 2
				i1 = i1 + IIf(bHex, 1, 2)

			Case 3
				i1 = i1 + IIf(bHex, 1, 2)

			Case 4
				i2 = i2 + 8

			Case Else
				'skip
		End Select

		' The bit position wraps at 16 with bHex and at 8 without, carrying into the device.
		' Without bHex, each BYTE therefore moves to the next device.
		If i2 > IIf(bHex, 15, 7) Then
			i2 = 0
			i1 = i1 + 1
		End If

		Return GetIndex
	End Function

	''' <summary>[名称]フィールドバス入力信号名称取得<para />
	'''   [機能]信号名称取得</summary>
	'''' <param name="iRegType">(INP)レジスタタイプ</param>
	''' <param name="iAddr">(INP)アドレス</param>
	''' <param name="bHighByte">(INP)上位バイトか</param>
	''' <param name="bDate">(I/O)日付信号なら True</param>
	''' <returns>信号名称</returns>
	Public Function GetFieldbusInName(ByVal iRegType As Integer, ByVal iAddr As Integer, ByVal bHighByte As Boolean, ByRef bDate As Boolean) As String
		' Searches typOutGai, then typInpBit, then typInpData, and returns the first matching name
		' or an empty string. bDate is set when the match has iFlag 8.
		Dim bFind As Boolean = False
		Dim sTemp As String = ""

		bDate = False

		For i = 0 To UBound(typOutGai)
			' Space entries are skipped, so a later entry at the same address can still supply the
			' name.
			If typOutGai(i).iReg = iRegType And typOutGai(i).lAdr = iAddr Then
				If typOutGai(i).bSpace Then
					Continue For
				End If
				sTemp = typOutGai(i).sName
				bDate = CBool(IIf(typOutGai(i).iFlag = 8, True, False))

				bFind = True
				Exit For

			End If
		Next

		If bFind = False Then
			For i = 0 To UBound(typInpBit)
				If typInpBit(i).iReg = iRegType And typInpBit(i).lAdr = iAddr Then
					If typInpBit(i).bSpace Then
						Continue For
					End If
					sTemp = typInpBit(i).sName
					bDate = CBool(IIf(typInpBit(i).iFlag = 8, True, False))
					bFind = True
					Exit For
				End If
			Next
		End If

		If bFind = False Then
			For i = 0 To UBound(typInpData)
				' A character entry (iFlag 4) covers 16 addresses, and the name gets a character
				' number appended. Example: with lAdr 100 and iAddr 103, the low byte gives
				' 3*2+1+1 = 8 and the high byte gives 7.
				If typInpData(i).iFlag = 4 Then   ''キャラクタデータの場合範囲指定
					If typInpData(i).iReg = iRegType And (typInpData(i).lAdr <= iAddr And iAddr <= typInpData(i).lAdr + 15) Then
						sTemp = typInpData(i).sName & CStr((iAddr - typInpData(i).lAdr) * 2 + 1 + IIf(bHighByte = False, 1, 0))
						bFind = True
						bDate = CBool(IIf(typInpData(i).iFlag = 8, True, False))
						Exit For
					End If
				End If
				' For CHAR-type entries (iType 4), the byte half must also match; otherwise the
				' search continues.
				If typInpData(i).iReg = iRegType And typInpData(i).lAdr = iAddr Then
					If typInpData(i).iType = 4 And typInpData(i).bHighByte <> bHighByte Then
						Continue For
					End If
					sTemp = typInpData(i).sName
					bDate = CBool(IIf(typInpData(i).iFlag = 8, True, False))
					bFind = True
					Exit For
				End If
				' A date entry also claims lAdr + 1 and lAdr + 2. Its own address was already
				' handled by the exact match above.
				If typInpData(i).iFlag = 8 Then    '日付データの検索
					If (typInpData(i).lAdr < iAddr And iAddr < typInpData(i).lAdr + 3) Then
						sTemp = typInpData(i).sName
						bDate = True
						bFind = True
						Exit For
					End If
				End If
			Next
		End If
		GetFieldbusInName = sTemp
	End Function

	''' <summary>[名称]フィールドバス出力信号名称取得<para />
	'''   [機能]信号名称取得</summary>
	'''' <param name="iRegType">(INP)レジスタタイプ</param>
	''' <param name="iAddr">(INP)アドレス</param>
	''' <param name="bHighByte">(INP)上位バイトか</param>
	''' <param name="bDate">(I/O)日付信号なら True</param>
	''' <returns>信号名称</returns>
	Public Function GetFieldbusOutName(ByVal iRegType As Integer, ByVal iAddr As Integer, ByVal bHighByte As Boolean, ByRef bDate As Boolean) As String
		' Mirrors GetFieldbusInName, searching typInpGai, then typOutBit, then typOutData.
		Dim bFind As Boolean = False
		Dim sTemp As String = ""

		bDate = False

		For i = 0 To UBound(typInpGai)
			If typInpGai(i).iReg = iRegType And typInpGai(i).lAdr = iAddr Then
				If typInpGai(i).bSpace Then
					Continue For
				End If
				sTemp = typInpGai(i).sName
				bDate = CBool(IIf(typInpGai(i).iFlag = 8, True, False))

				bFind = True
				Exit For

			End If
		Next

		If bFind = False Then
			For i = 0 To UBound(typOutBit)
				If typOutBit(i).iReg = iRegType And typOutBit(i).lAdr = iAddr Then
					If typOutBit(i).bSpace Then
						Continue For
					End If
					sTemp = typOutBit(i).sName
					bDate = CBool(IIf(typOutBit(i).iFlag = 8, True, False))
					bFind = True
					Exit For
				End If
			Next
		End If

		If bFind = False Then
			For i = 0 To UBound(typOutData)
				If typOutData(i).iFlag = 4 Then
					If typOutData(i).iReg = iRegType And (typOutData(i).lAdr <= iAddr And iAddr <= typOutData(i).lAdr + 15) Then
						sTemp = typOutData(i).sName & CStr((iAddr - typOutData(i).lAdr) * 2 + 1 + IIf(bHighByte = False, 1, 0))
						bFind = True
						bDate = CBool(IIf(typOutData(i).iFlag = 8, True, False))
						Exit For
					End If
				End If
				If typOutData(i).iReg = iRegType And typOutData(i).lAdr = iAddr Then
					If typOutData(i).iType = 4 And typOutData(i).bHighByte <> bHighByte Then
						Continue For
					End If
					sTemp = typOutData(i).sName
					bDate = CBool(IIf(typOutData(i).iFlag = 8, True, False))
					bFind = True
					Exit For
				End If
				If typOutData(i).iFlag = 8 Then
					If (typOutData(i).lAdr < iAddr And iAddr < typOutData(i).lAdr + 3) Then
						sTemp = typOutData(i).sName
						bDate = True
						bFind = True
						Exit For
					End If
				End If
			Next
		End If
		GetFieldbusOutName = sTemp
	End Function

	''' <summary>[名称]DB結果データ取得<para />
	'''   [機能]DB結果データ取得</summary>
	'''' <param name="assign">(INP)結果データ</param>
	''' <param name="enDataB">(I/O)データ配列(Bitに表現し直す)</param>
	''' <returns>取得成功したら True</returns>
	Public Function GetResultIndex(ByVal assign As MdlHNRHeader.STR_RESULTASSIGN, ByRef enDataB() As Integer) As Boolean
		' Sorts the entries by IndexA, carrying the DataA values along, then copies the nonzero
		' data values into enDataB in that order. Example: DataA {5, 0, 7} with IndexA {2, 0, 1}
		' gives {7, 5, 0}. Trailing slots stay 0, and the function always returns True.
		Dim iLen As Integer
		Dim enData() As Integer
		Dim iIndex() As Integer
		Dim bRet As Boolean = True
		Dim i As Integer
		Dim ii As Integer
		Dim iVal As Integer
		Dim iData As Integer
		Dim iValB As Integer

		iLen = assign.DataA.Length
		ReDim enData(iLen - 1)
		ReDim iIndex(iLen - 1)

		For i = 0 To iLen - 1
			enData(i) = assign.DataA(i)
			iIndex(i) = assign.IndexA(i)
		Next

		'選択ソート
		For i = 0 To iLen - 2	'fit DB
			' Selection sort. An empty DataA gives zero-length arrays and skips every loop.
			iValB = i
			For ii = i + 1 To iLen - 1
				If iIndex(ii) < iIndex(iValB) Then
					iValB = ii
				End If
			Next ii

			iVal = iIndex(iValB)
			iData = enData(iValB)
			iIndex(iValB) = iIndex(i)
			enData(iValB) = enData(i)
			iIndex(i) = iVal
			enData(i) = iData
		Next i

		ReDim enDataB(iLen - 1)

		ii = 0
		For i = 0 To iLen - 1

			If enData(i) Then
				enDataB(ii) = enData(i)
				ii = ii + 1
			End If
		Next

		Return bRet
	End Function

	''' <summary>[名称]DB結果データ取得<para />
	'''   [機能]DB結果データ取得</summary>
	'''' <param name="assign">(INP)結果データ</param>
	'''' <param name="nSignalIndex">(INP)信号インデックス(画面上に設定しているフィールドバス用の)</param>
	'''' <returns>0以外:信号No（STR_VIO、STR_WAVEIO、STR_FILEIO）</returns>
	Public Function GetResultSignalNo(ByVal assign As MdlHNRHeader.STR_RESULTASSIGN, ByVal nSignalIndex As Integer) As Integer
		' Returns the DataA position of the nSignalIndex-th nonzero entry, counting from zero in
		' DataA's own order. Example: DataA {0, 3, 0, 9} with nSignalIndex 1 gives 3. If there is
		' no such entry, it returns 0, the same as a hit at position 0.
		Dim retVal As Integer = 0
		Dim nSignalNo As Integer = 0
		Dim i As Integer

		'信号NO取得
		For i = 0 To assign.DataA.Length() - 1
			If assign.DataA(i) Then
				If retVal = nSignalIndex Then
					nSignalNo = i
					Exit For
				End If
				retVal = retVal + 1
			End If
		Next

		Return nSignalNo
	End Function

	''' <summary>[名称]DB結果データ表示位置取得<para />
	'''   [機能]DB結果データ表示位置取得</summary>
	'''' <param name="nSignalNo">(INP)信号No</param>
	'''' <param name="enDataB">(INP)テーブルに表示している信号配列</param>
	'''' <returns>DBに格納されている位置(0<=x<=アイテム数-1)</returns>
	Public Function GetResultDispIndex(ByVal nSignalNo As Integer, ByVal enDataB() As Integer) As Integer
		' Returns the first position holding nSignalNo, or 0 when it is absent.
		Dim nRetVal As Integer = 0
		Dim i As Integer

		'信号NO取得
		For i = 0 To enDataB.GetLength(0) - 1
			If enDataB(i) = nSignalNo Then
				nRetVal = i
				Exit For
			End If
		Next

		Return nRetVal
	End Function

	''' <summary>[名称]添えつけデータチェック<para />
	'''   [機能]添えつけデータのキーバリューに数字とカンマのみ使用されているかチェック</summary>
	'''' <param name="csData">(INP)記録数０チェックを行いたいキーバリュー</param>
	'''' <returns>チェックOKならTrue</returns>
	Public Function CheckIndexData(ByVal csData As String) As Boolean
		' Char.IsDigit also accepts non-ASCII decimal digits. An empty string passes because the
		' loop never runs.
		Dim str As Char
		Dim bRet As Boolean = True
		Dim i As Integer

		'数字チェック
		For i = 0 To csData.Length() - 1
			str = csData.Chars(i)

			If str = "," Then
				'カンマ
			ElseIf System.Char.IsDigit(str) Then
				'数字
			Else
				bRet = False
				Exit For
			End If
		Next

		Return bRet
	End Function

	''' <summary>[名称]仮想信号検索Index設定<para />
	'''   [機能]iType,iNoがTrueかFalseかの判定はしない<para />
	'''         iNowIndexに次のIndexを設定する</summary>
	'''' <param name="iType">(INP)0:入力 1:出力</param>
	'''' <param name="iNowIndex">(INP)現在のIndex</param>
	Public Sub SetVirtualSearchIndex(ByVal iType As Integer, ByVal iNowIndex As Integer)
		' Inputs use iType 0; any other value selects outputs. After the last table entry, the
		' cursor wraps to 0.
		If iType = 0 Then
			If iNowIndex = geoSTR_VIO_IN.Length - 1 Then
				iSearchIndexVIn = 0
			Else
				iSearchIndexVIn = iNowIndex + 1
			End If
		Else
			If iNowIndex = geoSTR_VIO_OUT.Length - 1 Then
				iSearchIndexVOut = 0
			Else
				iSearchIndexVOut = iNowIndex + 1
			End If
		End If
	End Sub

	''' <summary>[名称]仮想信号KEY検索<para />
	'''   [機能]キーからBCDか漢字変換を検索する</summary>
	'''' <param name="iType">(INP)0:入力 1:出力</param>
	'''' <param name="iNo">(INP)キー</param>
	'''' <returns></returns>
	Public Function CheckVirtualBCDorCH(ByVal iType As Integer, ByVal iNo As Integer) As Integer

		' Circular search from the shared cursor to the table's end, then from 0 up to the cursor,
		' so each entry is checked at most once. A hit moves the cursor past the found entry. A
		' miss leaves the cursor unchanged and returns 0.
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim l As Integer

		If iType = 0 Then

			For i = iSearchIndexVIn To geoSTR_VIO_IN.Length - 1
				If geoSTR_VIO_IN(i).iNo = iNo Then
					SetVirtualSearchIndex(0, i)
					Return geoSTR_VIO_IN(i).iBCDorCH
				End If
			Next

			For j = 0 To iSearchIndexVIn - 1
				If geoSTR_VIO_IN(j).iNo = iNo Then
					SetVirtualSearchIndex(0, j)
					Return geoSTR_VIO_IN(j).iBCDorCH
				End If
			Next

		Else

			For k = iSearchIndexVOut To geoSTR_VIO_OUT.Length - 1
				If geoSTR_VIO_OUT(k).iNo = iNo Then
					SetVirtualSearchIndex(1, k)
					Return geoSTR_VIO_OUT(k).iBCDorCH
				End If
			Next

			For l = 0 To iSearchIndexVOut - 1
				If geoSTR_VIO_OUT(l).iNo = iNo Then
					SetVirtualSearchIndex(1, l)
					Return geoSTR_VIO_OUT(l).iBCDorCH
				End If
			Next

		End If

		CheckVirtualBCDorCH = 0

	End Function

	''' <summary>[名称]仮想信号検索<para />
	'''   [機能]iNoから信号名称を検索する</summary>
	'''' <param name="iType">(INP)0:入力 1:出力</param>
	'''' <param name="iNo">(INP)検索キー信号№</param>
	'''' <returns>検索結果信号名称</returns>
	Public Function GetVirtualSignalName(ByVal iType As Integer, ByVal iNo As Integer) As String
		' Same circular search and shared cursors as CheckVirtualBCDorCH, but it returns the name,
		' or an empty string when no entry matches.
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim l As Integer

		If iType = 0 Then

			For i = iSearchIndexVIn To geoSTR_VIO_IN.Length - 1
				If geoSTR_VIO_IN(i).iNo = iNo Then
					SetVirtualSearchIndex(0, i)
					Return geoSTR_VIO_IN(i).sName
				End If
			Next

			For j = 0 To iSearchIndexVIn - 1
				If geoSTR_VIO_IN(j).iNo = iNo Then
					SetVirtualSearchIndex(0, j)
					Return geoSTR_VIO_IN(j).sName
				End If
			Next

		Else

			For k = iSearchIndexVOut To geoSTR_VIO_OUT.Length - 1
				If geoSTR_VIO_OUT(k).iNo = iNo Then
					SetVirtualSearchIndex(1, k)
					Return geoSTR_VIO_OUT(k).sName
				End If
			Next

			For l = 0 To iSearchIndexVOut - 1
				If geoSTR_VIO_OUT(l).iNo = iNo Then
					SetVirtualSearchIndex(1, l)
					Return geoSTR_VIO_OUT(l).sName
				End If
			Next

		End If

		GetVirtualSignalName = ""

	End Function
#End Region

End Module
