''' <summary>
''' Reads and writes the result-allocation bit maps in extended memory file 2, and reads fastening
''' result records back from a ring of records spread over files 3 to 19. Reading a map turns its
''' set bits into ResultAllocEntity entries that give each enabled item's register offset and size
''' inside a record. The Block 0 read also sets pResultDataLength, from which GetResultRegNum picks
''' a power-of-two record stride. ReadResultData and MonitorResultData refresh that Block 0 layout
''' first. SetResultDataArr then walks the ring backwards from the pointer in input registers 12 to
''' 14, decodes each record with CnvResultValue and keeps the records that pass the public Search_
''' filters in isTargetResult. Write methods rebuild the map words locally, send them, then
''' optionally set a coil that the reads wait on; per-id state in pFasCount and pPrevPnt lets
''' monitoring report only new records.
''' </summary>
Public Class mbResultArea
	Inherits mbStsCheck

#Region "Constant Define"
	Private Const READ_BOUNDARY As Integer = 16																' EMF3_BLOCK_0_RESULT_ALLOCATION
	''' <summary>
	''' Caps how many records GetReadStartPoint lets one extended-memory read cover, so
	''' SetResultDataArr fetches at most 50 records, 50 times the record stride in registers, per
	''' request.
	''' </summary>
	Private Const READ_RESULT_UNIT As Integer = 50

	''' <summary>
	''' Register count of each result item, indexed by item number minus one. Items 1 and 2 take 2
	''' and 1 registers and the read methods always place them at offsets 0 and 2. The 50 entries
	''' sum to 79, so a record with every item enabled needs 80 registers with the reserved one, and
	''' GetResultRegNum gives a 128-register stride.
	''' </summary>
	Private Shared pRegSizeArr() As Integer = { _
		2, 1, 1, 1, 2, 3, 2, 1, 2, 13, _
		1, 1, 1, 1, 1, 1, 1, 1, 1, 1, _
		1, 1, 2, 1, 1, 1, 1, 1, 1, 1, _
		1, 1, 1, 1, 1, 1, 1, 8, 1, 2, _
		2, 1, 1, 1, 1, 1, 1, 1, 2, 1 _
		}

	''' <summary>
	''' Decode type for each item number minus one, parallel to pRegSizeArr. CnvResultValue chooses
	''' its conversion by these exact strings; the String items take 13 or 8 registers and the
	''' DateTime item takes 3.
	''' </summary>
	Private Shared pRegTypeArr() As String = { _
		"UInt32", "UInt16", "UInt16", "UInt16", "UInt32", _
		"DateTime", "UInt32", "UInt16", "Int32", "String", _
		"UInt16", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "Int16", "Int16", _
		"Int16", "UInt16", "Int32", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "UInt16", "Int16", _
		"UInt16", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "String", "UInt16", "Int32", _
		"UInt32", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "UInt32", "UInt16" _
		}

	''' <summary>
	''' 66-entry type table for inspection-torque mode. Its first 50 entries equal pRegTypeArr, and
	''' entries 51 to 66 describe the extra items that this mode's bit maps can enable.
	''' </summary>
	Private Shared pRegTypeArr_InspectionTorque() As String = { _
		"UInt32", "UInt16", "UInt16", "UInt16", "UInt32", _
		"DateTime", "UInt32", "UInt16", "Int32", "String", _
		"UInt16", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "Int16", "Int16", _
		"Int16", "UInt16", "Int32", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "UInt16", "Int16", _
		"UInt16", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "String", "UInt16", "Int32", _
		"UInt32", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16", "UInt16", "UInt16", "UInt32", "UInt16", _
		"UInt16", "UInt32", "Int16", "Int16", "Int16", _
		"Int16", "Int16", "Int16", "Int16", "Int16", _
		"UInt16", "UInt16", "UInt16", "UInt16", "UInt16", _
		"UInt16" _
		}

#End Region

#Region "Class Define"		' Class Private Variables
	''' <summary>
	''' Sizes matching pRegTypeArr_InspectionTorque; the 66 entries sum to 96, which still fits a
	''' 128-register stride. This is an instance field, but the constructor stores it into the
	''' Shared pRegSizeArr.
	''' </summary>
	Private pRegSizeArr_InspectionTorque() As Integer = { _
		2, 1, 1, 1, 2, 3, 2, 1, 2, 13, _
		1, 1, 1, 1, 1, 1, 1, 1, 1, 1, _
		1, 1, 2, 1, 1, 1, 1, 1, 1, 1, _
		1, 1, 1, 1, 1, 1, 1, 8, 1, 2, _
		2, 1, 1, 1, 1, 1, 1, 1, 2, 1, _
		1, 2, 1, 1, 1, 1, 1, 1, 1, 1, _
		1, 1, 1, 1, 1, 1 _
		}

	' Class Public Variables
	Public Const ItemNo_TightId As Integer = 5
	Public Const ItemNo_IdNo As Integer = 3
	''' <summary>
	''' Mask over item 3 values 1 to 32: a "0" at character n-1 drops records whose value is n, and
	''' values outside 1 to 32 are never dropped by it.
	''' </summary>
	Public Search_IdNo As String = New String("1"c, 32)

	Public Const ItemNo_JobNo As Integer = 11
	''' <summary>
	''' Job mask that works like Search_IdNo over values 1 to 99, but a value outside that range,
	''' including 0, drops the record unless AllowZero_JobNo is True.
	''' </summary>
	Public Search_JobNo As String = New String("1"c, 99)
	Public AllowZero_JobNo As Boolean = False

	Public Const ItemNo_ChNo As Integer = 4
	''' <summary>
	''' Channel mask over item 4 values 1 to 99; values outside that range always pass.
	''' </summary>
	Public Search_ChNo As String = New String("1"c, 99)

	Public Const ItemNo_YMD As Integer = 6
	''' <summary>
	''' Records dated later than this are dropped; MaxValue lets every date through.
	''' </summary>
	Public Search_YMD As DateTime = DateTime.MaxValue

	Public Const ItemNo_VIN As Integer = 10
	''' <summary>
	''' An empty string turns the VIN filter off; otherwise the item 10 string must equal it
	''' exactly, after Trim when Search_VIN_Trim is set.
	''' </summary>
	Public Search_VIN As String = ""
	Public Search_VIN_Trim As Boolean = False

	Public Const ItemNo_NgOnly As Integer = 7
	''' <summary>
	''' When True, only records whose item 7 value has a bit set inside the mask used in
	''' isTargetResult are kept.
	''' </summary>
	Public Search_NgOnly As Boolean = False

	''' <summary>
	''' SetResultDataArr stops as soon as this many matching records have been collected.
	''' </summary>
	Public Search_Count As Integer = 100
	''' <summary>
	''' Number of records SetResultDataArr may examine, matched or not. ReadResultData resets it to
	''' Long.MaxValue, and MonitorResultData sets it to the count written since its previous call.
	''' </summary>
	Private Read_Count_Max As Long = Long.MaxValue

	' Class Private Variables
	Private pFasCount(30) As Long
	''' <summary>
	''' pFasCount and pPrevPnt hold, per controller id at index id - 1 (so ids 1 to 31), the counter
	''' from input register 17 and the write pointer seen at the last successful monitor read; -1
	''' means nothing has been seen yet.
	''' </summary>
	Private pPrevPnt(30) As Long
	''' <summary>
	''' Text of the most recent failure, set by most read and write methods before they return 0.
	''' </summary>
	Public LogMessage As String = ""

	Private _ModeInspectionTorque As Boolean
#End Region

#Region "Class New"
	''' <summary>
	''' pRegSizeArr and pRegTypeArr are Shared, so choosing inspection-torque mode here switches the
	''' tables for every instance of this class, including instances already built.
	''' </summary>
	Public Sub New(mbHnr As mbHnr2K, ModeInspectionTorque As Boolean, Optional ByVal id As Integer = 1)
		MyBase.New(mbHnr, id)

		_ModeInspectionTorque = ModeInspectionTorque
		If _ModeInspectionTorque Then
			pRegSizeArr = pRegSizeArr_InspectionTorque
			pRegTypeArr = pRegTypeArr_InspectionTorque
		End If

		' Marking both per-id slots -1 makes the first MonitorResultData call for an id only
		' record a baseline pointer.
		For i = LBound(pFasCount) To UBound(pFasCount) Step +1
			pFasCount(i) = -1
			pPrevPnt(i) = -1
		Next i
	End Sub
#End Region

#Region "Public Procedures"

#Region "Result Alloc"

#Region "Block0 [EMF3_BLOCK_0_RESULT_ALLOCATION]"

	''' <summary>
	''' Placement of one enabled result item inside a record. IdNo is the item number, a 1-based
	''' index into the type and size tables; Address is the register offset from the record start;
	''' Size is its register count.
	''' </summary>
	Public Class ResultAllocEntity
		' Class Private Variables
		Private mIdNo, mAddress, mSize As Integer

		Public Sub New(ByVal idno As Integer, ByVal addr As Integer, ByVal size As Integer)
			mIdNo = idno
			mAddress = addr
			mSize = size
		End Sub

		Public Property IdNo() As Integer
			Get
				Return mIdNo
			End Get
			Set(ByVal Value As Integer)
				mIdNo = Value
			End Set
		End Property
		Public Property Address() As Integer
			Get
				Return mAddress
			End Get
			Set(ByVal Value As Integer)
				mAddress = Value
			End Set
		End Property
		Public Property Size() As Integer
			Get
				Return mSize
			End Get
			Set(ByVal Value As Integer)
				mSize = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' One decoded item of a record. Value holds whatever CnvResultValue returned for the item's
	''' type, or Nothing for a type name it does not handle.
	''' </summary>
	Public Class ResultEntity
		' Class Private Variables
		Private mItemNo As Integer
		Private mValue As Object

		Public Sub New(ByVal item As Integer, ByVal value As Object)
			mItemNo = item
			mValue = value
		End Sub

		Public Property ItemNo() As Integer
			Get
				Return mItemNo
			End Get
			Set(ByVal Value As Integer)
				mItemNo = Value
			End Set
		End Property
		Public Property Value() As Object
			Get
				Return mValue
			End Get
			Set(ByVal Value As Object)
				mValue = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Layout filled by ReadBlock0ResultAlloc. SetResultDataArr decodes records with it, so it must
	''' be loaded before result data is read.
	''' </summary>
	Private pResultAllocArr() As ResultAllocEntity
	Private pBlock5FasResultAllocArr() As ResultAllocEntity
	Private pBlock5TrqResultAllocArr() As ResultAllocEntity
	Private pBlock5TrcHistoryAllocArr() As ResultAllocEntity
	''' <summary>
	''' Register count of the enabled items, from which GetResultRegNum derives the record stride.
	''' </summary>
	Private pResultDataLength As Integer

	''' <summary>
	''' Builds pResultAllocArr from the bit map at file 2, words 16 to 18, plus word 39 in
	''' inspection mode. Returns 1, or 0 on any failure with LogMessage set. bitarr(j) is the bit
	''' number, counted from 1 at the right end of the joined bit string, that enables item j + 1; 0
	''' means that item has no bit.
	''' </summary>
	Public Function ReadBlock0ResultAlloc(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		Dim result As Integer = 0
		Dim nCount, nRead As Integer
		Dim bitStr As String = ""

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 295) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "While writing from a different. : id=" & id.ToString)
			Exit Function
		End If

		' Word 16 comes first and word 18 last in bitStr, so the last characters belong to word
		' 18, where WriteBlock0ResultAlloc puts bit numbers 1 to 16.
		nCount = 3 ' First 3 items
		nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 16, nCount)
		If (nRead <> nCount) Then
			LogMessage = "Fails to Result Alloc read. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc read. : id=" & id.ToString)
			Exit Function
		End If
		For i = 0 To nCount - 1 Step +1
			bitStr = bitStr & pData.ExMF(2, 16 + i).BitString
		Next i

		If (_ModeInspectionTorque) Then
			nCount = 1
			nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 39, nCount)
			If (nRead <> nCount) Then
				LogMessage = "Fails to Result Alloc read(EMF3_BLOCK_0_RESULT_ALLOCATION2). : id=" & id.ToString
				MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc read(EMF3_BLOCK_0_RESULT_ALLOCATION2). : id=" & id.ToString)
				Exit Function
			End If
			Dim bitStr2 = ""
			For i = 0 To nCount - 1 Step +1
				bitStr2 = bitStr2 & pData.ExMF(2, 39 + i).BitString
			Next i
			' Only the last 10 characters of word 39 are kept, left-padded with "0" to the word's
			' full width, so only those positions can enable items. The word then goes in front,
			' so bit numbers past the first three words continue into it.
			bitStr2 = bitStr2.Substring(bitStr2.Length - 10, 10).ToString.PadLeft(bitStr2.Length, "0"c)
			bitStr = bitStr2 & bitStr
		End If

		Dim aryList As New ArrayList
		' Items 1 and 2 are always present and fill registers 0 to 2, so optional items start at
		' offset 3 and pResultDataLength starts at 3.
		aryList.Add(New ResultAllocEntity(1, 0, pRegSizeArr(0)))
		aryList.Add(New ResultAllocEntity(2, 2, pRegSizeArr(1)))
		pResultDataLength = 3

		Dim idx As Integer
		Dim addr As Integer
		idx = 3
		addr = 3
		' j equals idx - 1, so bitarr(j) belongs to item idx, and enabled items are packed in item
		' order. Example: with items 3 (1 register) and 6 (3 registers) enabled, item 3 sits at
		' offset 3, item 6 at offset 4, and pResultDataLength is 7.
		For j = idx - 1 To bitarr.Length - 1 Step +1
			If (bitarr(j) > 0) Then
				' Counting from the right end: a bitarr value of 1 reads the last character.
				Dim pos As Integer = bitStr.Length - bitarr(j)
				If (bitStr.Substring(pos, 1) = "1") Then
					aryList.Add(New ResultAllocEntity(idx, addr, pRegSizeArr(idx - 1)))
					addr = addr + pRegSizeArr(idx - 1)
					pResultDataLength = pResultDataLength + pRegSizeArr(idx - 1)
				End If
			End If
			idx = idx + 1
		Next
		pResultAllocArr = DirectCast(aryList.ToArray(GetType(ResultAllocEntity)), ResultAllocEntity())

		result = 1
		Return result

	End Function

	''' <summary>
	''' Returns Nothing before the first successful ReadBlock0ResultAlloc; a failed read leaves the
	''' previous array in place.
	''' </summary>
	Public Function GetResultAllocArray() As ResultAllocEntity()
		Return pResultAllocArr
	End Function

	''' <summary>
	''' Rebuilds the Block 0 bit map from the item numbers in arr and sends it. Returns 1 on
	''' success, the CheckFastenExecFlag code when that check is not 1, or 0 on other failures.
	''' Items 1 and 2 are skipped because they have no bit, and items whose bitarr entry is 0 are
	''' ignored.
	''' </summary>
	Public Function WriteBlock0ResultAlloc(ByVal id As Integer, ByVal arr() As Integer, ByVal bitarr() As Integer, _
																		Optional ByVal writeFlash As Boolean = True) As Integer
		Dim result As Integer = 0
		Dim nCount, nRead As Integer

		' Fastening completion
		nRead = CheckFastenExecFlag(id, False)
		If (nRead <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & nRead.ToString)
			result = nRead
			Return result
		End If

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 295) <> 1) Then
			LogMessage = "While writing from a different."
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TO_EEPROM_0")
			Exit Function
		End If

		' EMF3_BLOCK_0_RESULT_ALLOCATION, EMF3_BLOCK_0_RESULT_ALLOCATION2, EMF3_BLOCK_0_RESULT_ALLOCATION3 clear
		For i = 0 To 2 Step +1
			' The words are cleared in the local copy so the += below builds each map from zero.
			' An item listed twice in arr would add its bit twice and carry into the next bit.
			pData.ExMF(2, 16 + i).Value = 0
		Next
		If (_ModeInspectionTorque) Then
			pData.ExMF(2, 39).Value = 0
		End If

		pResultDataLength = 0
		Dim ind, iixx, jjxx, kkxx, regsz, addr As Integer
		' Amount ~
		If (_ModeInspectionTorque) Then
			regsz = 50
			For ind = 0 To arr.Length - 1 Step +1
				If (arr(ind) > 2) Then
					If (bitarr(arr(ind) - 1) > 0) Then
						' EMF3_BLOCK_0_RESULT_ALLOCATION
						iixx = bitarr(arr(ind) - 1) - 1
						If (iixx < 48) Then
							' Bit numbers 1 to 16 (iixx 0 to 15) go to word 18, 17 to 32 go to
							' word 17, and 33 to 48 go to word 16. Example: a bitarr entry of 20
							' gives iixx 19, word 18 - 1 = 17, and value 1 << 3 = 8.
							jjxx = 19 - Int(iixx / 16) - 1
							pData.ExMF(2, jjxx).Value += CUShort(1 << (iixx Mod 16))

						ElseIf (iixx < 16 + regsz) Then
							' EMF3_BLOCK_0_RESULT_ALLOCATION2
							kkxx = 39
							' In inspection mode, iixx 48 to 65 lands in word 39 at bit iixx Mod
							' 16; for example, iixx 50 sets bit 2.
							pData.ExMF(2, kkxx).Value += CUShort(1 << (iixx Mod 16))
						End If
					End If
				End If
				pResultDataLength = pResultDataLength + pRegSizeArr(ind)
			Next ind
		Else
			For ind = 0 To arr.Length - 1 Step +1
				If (arr(ind) > 2) Then
					If (bitarr(arr(ind) - 1) > 0) Then
						' EMF3_BLOCK_0_RESULT_ALLOCATION
						iixx = bitarr(arr(ind) - 1) - 1
						If (iixx < 48) Then
							jjxx = 19 - Int(iixx / 16) - 1
							pData.ExMF(2, jjxx).Value += CUShort(1 << (iixx Mod 16))
						End If
					End If
				End If
				pResultDataLength = pResultDataLength + pRegSizeArr(ind)
			Next ind
		End If

		' The three map words are sent together from address 16; word 39 is sent in a separate
		' single-word write.
		nCount = 3
		addr = 16
		If (Not pMbHnr.WriteExtMemFileMulti(id, 2, addr, nCount)) Then
			LogMessage = "Fails to Result Alloc write. (EMF3_BLOCK_0_RESULT_ALLOCATION): id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc write. (EMF3_BLOCK_0_RESULT_ALLOCATION): id=" & id.ToString)
			Exit Function
		End If
		If (_ModeInspectionTorque) Then
			nCount = 1
			addr = 39
			If (Not pMbHnr.WriteExtMemFileMulti(id, 2, addr, nCount)) Then
				LogMessage = "Fails to Result Alloc write. (EMF3_BLOCK_0_RESULT_ALLOCATION2): id=" & id.ToString
				MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc write. (EMF3_BLOCK_0_RESULT_ALLOCATION2): id=" & id.ToString)
				Exit Function
			End If
		End If

		' Coil 295, logged as COIL_WRITE_TO_EEPROM_0, is set only after the words are sent; the
		' read methods and later writes wait for it to clear. With writeFlash False the coil is
		' left as it is.
		If (writeFlash) Then
			If (WriteCoilFlagOn(id, 295) <> 1) Then
				LogMessage = "Fails to Result Alloc coil write. (EMF3_BLOCK_0_RESULT_ALLOCATION): id=" & id.ToString
				MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_0")
				Exit Function
			End If
		End If

		result = 1
		Return result

	End Function

#End Region	' #Region "Block0 [EMF3_BLOCK_0_RESULT_ALLOCATION]"

#Region "Block5 [EMF3_BLOCK_5_FASTENING_RESULT_MONITOR1_BIT_MAP]"

	''' <summary>
	''' Same decoding as ReadBlock0ResultAlloc for the map at words 640 to 642, plus 643 in
	''' inspection mode (used in full, with no 10-character trim). It waits on coil 300 and stores
	''' the layout in pBlock5FasResultAllocArr. It adds sizes to pResultDataLength without resetting
	''' it first, so result reads depend on ReadBlock0ResultAlloc, which they call first, to reset
	''' that field.
	''' </summary>
	Public Function ReadBlock5FasResultAlloc(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		Dim result As Integer = 0
		Dim nCount, nRead As Integer
		Dim bitStr As String = ""

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			Exit Function
		End If

		nCount = 3 ' First 3 items
		nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 640, nCount)
		If (nRead <> nCount) Then
			LogMessage = "Fails to Result Alloc (for Tightening monitor) read. : id=" & id.ToString
			Exit Function
		End If
		For i = 0 To nCount - 1 Step +1
			bitStr = bitStr & pData.ExMF(2, 640 + i).BitString
		Next i
		If (_ModeInspectionTorque) Then
			nCount = 1
			nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 643, nCount)
			If (nRead <> nCount) Then
				LogMessage = "Fails to Result Alloc (for Tightening monitor:EMF3_BLOCK_5_FASTENING_RESULT_MONITOR2_BIT_MAP) read. : id=" & id.ToString
				Exit Function
			End If
			Dim bitStr2 = ""
			For i = 0 To nCount - 1 Step +1
				bitStr2 = bitStr2 & pData.ExMF(2, 643 + i).BitString
			Next i
			bitStr = bitStr2 & bitStr
		End If

		Dim aryList As New ArrayList
		aryList.Add(New ResultAllocEntity(1, 0, pRegSizeArr(0)))
		aryList.Add(New ResultAllocEntity(2, 2, pRegSizeArr(1)))

		Dim idx As Integer
		Dim addr As Integer
		idx = 3
		addr = 3
		For j = idx - 1 To bitarr.Length - 1 Step +1
			If (bitarr(j) > 0) Then
				Dim pos As Integer = bitStr.Length - bitarr(j)
				If (bitStr.Substring(pos, 1) = "1") Then
					aryList.Add(New ResultAllocEntity(idx, addr, pRegSizeArr(idx - 1)))
					addr = addr + pRegSizeArr(idx - 1)
					pResultDataLength = pResultDataLength + pRegSizeArr(idx - 1)
				End If
			End If
			idx = idx + 1
		Next
		pBlock5FasResultAllocArr = DirectCast(aryList.ToArray(GetType(ResultAllocEntity)), ResultAllocEntity())

		result = 1
		Return result

	End Function

	''' <summary>
	''' Torque-monitor counterpart that reads words 644 to 646, plus 647 in inspection mode, and
	''' keeps its layout in pBlock5TrqResultAllocArr.
	''' </summary>
	Public Function ReadBlock5TrqResultAlloc(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		Dim result As Integer = 0
		Dim nCount, nRead As Integer
		Dim bitStr As String = ""

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			Exit Function
		End If

		nCount = 3 ' First 3 items
		nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 644, nCount)
		If (nRead <> nCount) Then
			LogMessage = "Fails to Result Alloc (for Torque monitor) read. : id=" & id.ToString
			Exit Function
		End If
		For i = 0 To nCount - 1 Step +1
			bitStr = bitStr & pData.ExMF(2, 644 + i).BitString
		Next i
		If (_ModeInspectionTorque) Then
			nCount = 1
			nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 647, nCount)
			If (nRead <> nCount) Then
				LogMessage = "Fails to Result Alloc (for Torque monitor:EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR2_BIT_MAP) read. : id=" & id.ToString
				Exit Function
			End If
			Dim bitStr2 = ""
			For i = 0 To nCount - 1 Step +1
				bitStr2 = bitStr2 & pData.ExMF(2, 647 + i).BitString
			Next i
			bitStr = bitStr2 & bitStr
		End If

		Dim aryList As New ArrayList
		aryList.Add(New ResultAllocEntity(1, 0, pRegSizeArr(0)))
		aryList.Add(New ResultAllocEntity(2, 2, pRegSizeArr(1)))

		Dim idx As Integer
		Dim addr As Integer
		idx = 3
		addr = 3
		For j = idx - 1 To bitarr.Length - 1 Step +1
			If (bitarr(j) > 0) Then
				Dim pos As Integer = bitStr.Length - bitarr(j)
				If (bitStr.Substring(pos, 1) = "1") Then
					aryList.Add(New ResultAllocEntity(idx, addr, pRegSizeArr(idx - 1)))
					addr = addr + pRegSizeArr(idx - 1)
					pResultDataLength = pResultDataLength + pRegSizeArr(idx - 1)
				End If
			End If
			idx = idx + 1
		Next
		pBlock5TrqResultAllocArr = DirectCast(aryList.ToArray(GetType(ResultAllocEntity)), ResultAllocEntity())

		result = 1
		Return result

	End Function

	''' <summary>
	''' Torque-curve-history counterpart that reads words 648 to 650, plus 651 in inspection mode,
	''' and keeps its layout in pBlock5TrcHistoryAllocArr.
	''' </summary>
	Public Function ReadBlock5TrcHistoryAlloc(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		Dim result As Integer = 0
		Dim nCount, nRead As Integer
		Dim bitStr As String = ""

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			Exit Function
		End If

		nCount = 3 ' First 3 items
		nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 648, nCount)
		If (nRead <> nCount) Then
			LogMessage = "Fails to Result Alloc (for Torque curve History) read. : id=" & id.ToString
			Exit Function
		End If
		For i = 0 To nCount - 1 Step +1
			bitStr = bitStr & pData.ExMF(2, 648 + i).BitString
		Next i
		If (_ModeInspectionTorque) Then
			nCount = 1
			nRead = pMbHnr.ReadExtMemFileMulti(id, 2, 651, nCount)
			If (nRead <> nCount) Then
				LogMessage = "Fails to Result Alloc (for Torque curve History:EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY2_BIT_MAP) read. : id=" & id.ToString
				Exit Function
			End If
			Dim bitStr2 = ""
			For i = 0 To nCount - 1 Step +1
				bitStr2 = bitStr2 & pData.ExMF(2, 651 + i).BitString
			Next i
			bitStr = bitStr2 & bitStr
		End If

		Dim aryList As New ArrayList
		aryList.Add(New ResultAllocEntity(1, 0, pRegSizeArr(0)))
		aryList.Add(New ResultAllocEntity(2, 2, pRegSizeArr(1)))

		Dim idx As Integer
		Dim addr As Integer
		idx = 3
		addr = 3
		For j = idx - 1 To bitarr.Length - 1 Step +1
			If (bitarr(j) > 0) Then
				Dim pos As Integer = bitStr.Length - bitarr(j)
				If (bitStr.Substring(pos, 1) = "1") Then
					aryList.Add(New ResultAllocEntity(idx, addr, pRegSizeArr(idx - 1)))
					addr = addr + pRegSizeArr(idx - 1)
					pResultDataLength = pResultDataLength + pRegSizeArr(idx - 1)
				End If
			End If
			idx = idx + 1
		Next
		pBlock5TrcHistoryAllocArr = DirectCast(aryList.ToArray(GetType(ResultAllocEntity)), ResultAllocEntity())

		result = 1
		Return result

	End Function

	''' <summary>
	''' Each getter returns Nothing until its matching read has succeeded once, and keeps the
	''' earlier array after a failed read.
	''' </summary>
	Public Function GetBlock5FasResultAllocArray() As ResultAllocEntity()
		Return pBlock5FasResultAllocArr
	End Function

	Public Function GetBlock5TrqResultAllocArray() As ResultAllocEntity()
		Return pBlock5TrqResultAllocArr
	End Function

	Public Function GetBlock5TrcHistoryAllocArray() As ResultAllocEntity()
		Return pBlock5TrcHistoryAllocArr
	End Function

	''' <summary>
	''' Rebuilds words 640 to 642, plus 643 in inspection mode (WORD_COUNT 4), from arr and sends
	''' them in one write, then sets coil 300 if writeFlash is True. Returns 1 on success, 0
	''' otherwise. Unlike the Block 0 write, it does not call CheckFastenExecFlag first.
	''' </summary>
	Public Function WriteBlock5FasResultAlloc(ByVal id As Integer, ByVal arr() As Integer, ByVal bitarr() As Integer, _
																	 Optional ByVal writeFlash As Boolean = True) As Integer
		Dim result As Integer = 0

		Dim WORD_COUNT As Integer = 3
		If (_ModeInspectionTorque) Then
			WORD_COUNT = 4
		End If

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TO_EEPROM_5")
			Exit Function
		End If

		' EMF3_BLOCK_5_FASTENING_RESULT_MONITOR1_BIT_MAP, EMF3_BLOCK_5_FASTENING_RESULT_MONITOR2_BIT_MAP, EMF3_BLOCK_5_FASTENING_RESULT_MONITOR3_BIT_MAP clear
		For i = 0 To WORD_COUNT - 1 Step +1
			pData.ExMF(2, 640 + i).Value = 0
		Next

		Dim ind, iixx, jjxx, kkxx, regsz, addr As Integer
		' Amount ~
		For ind = 0 To arr.Length - 1 Step +1
			If (arr(ind) > 2) Then
				If (bitarr(arr(ind) - 1) > 0) Then
					iixx = bitarr(arr(ind) - 1) - 1
					If (iixx < 48) Then
						' Bit numbers 1 to 16 go to word 642, 17 to 32 to word 641, and 33 to 48
						' to word 640. Example: a bitarr entry of 40 gives iixx 39, word 642 - 2 =
						' 640, bit 7.
						jjxx = 643 - Int(iixx / 16) - 1
						pData.ExMF(2, jjxx).Value += CUShort(1 << (iixx Mod 16))
					End If
				End If
			End If
		Next ind
		If (_ModeInspectionTorque) Then
			regsz = WORD_COUNT * 16
			' This pass only looks at arr positions from 48 (&H30) onward, and puts any bit number
			' below WORD_COUNT × 16 = 64 into word 643 at bit iixx Mod 16.
			For ind = &H30 To arr.Length - 1 Step +1
				If (arr(ind) > 2) Then
					If (bitarr(arr(ind) - 1) > 0) Then
						iixx = bitarr(arr(ind) - 1) - 1
						If (iixx < regsz) Then
							kkxx = 643
							pData.ExMF(2, kkxx).Value += CUShort(1 << (iixx Mod 16))
						End If
					End If
				End If
			Next ind
		End If

		addr = 640
		' The clear covered WORD_COUNT words and the write sends the same span, so in inspection
		' mode word 643 goes out with the others.
		If (pMbHnr.WriteExtMemFileMulti(id, 2, addr, WORD_COUNT)) Then
			If (writeFlash) Then
				If (WriteCoilFlagOn(id, 300) <> 1) Then
					LogMessage = "Fails to Result Alloc (for Fastening monitor) coil write. : id=" & id.ToString
					MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_5")
					Exit Function
				End If
			End If
			result = 1
		Else
			LogMessage = "Fails to Result Alloc (for Fastening monitor) write. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc (for Fastening monitor) write. : id=" & id.ToString)
		End If

		Return result

	End Function

	''' <summary>
	''' Same construction for the torque-monitor map at words 644 to 646, plus 647 in inspection
	''' mode; bit numbers 1 to 16 map to word 646.
	''' </summary>
	Public Function WriteBlock5TrqResultAlloc(ByVal id As Integer, ByVal arr() As Integer, ByVal bitarr() As Integer, _
																	 Optional ByVal writeFlash As Boolean = True) As Integer
		Dim result As Integer = 0

		Dim WORD_COUNT As Integer = 3
		If (_ModeInspectionTorque) Then
			WORD_COUNT = 4
		End If

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TO_EEPROM_5")
			Exit Function
		End If

		' EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR1_BIT_MAP, EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR2_BIT_MAP, EMF3_BLOCK_5_TRQ_CURVE_RESULT_MONITOR3_BIT_MAP clear
		For i = 0 To WORD_COUNT - 1 Step +1
			pData.ExMF(2, 644 + i).Value = 0
		Next

		Dim ind, iixx, jjxx, kkxx, regsz, addr As Integer
		' Amount ~
		For ind = 0 To arr.Length - 1 Step +1
			If (arr(ind) > 2) Then
				If (bitarr(arr(ind) - 1) > 0) Then
					iixx = bitarr(arr(ind) - 1) - 1
					If (iixx < 48) Then
						jjxx = 647 - Int(iixx / 16) - 1
						pData.ExMF(2, jjxx).Value += CUShort(1 << (iixx Mod 16))
					End If
				End If
			End If
		Next ind

		If (_ModeInspectionTorque) Then
			regsz = WORD_COUNT * 16
			For ind = &H30 To arr.Length - 1 Step +1
				If (arr(ind) > 2) Then
					If (bitarr(arr(ind) - 1) > 0) Then
						iixx = bitarr(arr(ind) - 1) - 1
						If (iixx < regsz) Then
							kkxx = 647
							pData.ExMF(2, kkxx).Value += CUShort(1 << (iixx Mod 16))
						End If
					End If
				End If
			Next ind
		End If

		addr = 644
		If (pMbHnr.WriteExtMemFileMulti(id, 2, addr, WORD_COUNT)) Then
			If (writeFlash) Then
				If (WriteCoilFlagOn(id, 300) <> 1) Then
					LogMessage = "Fails to Result Alloc (for Fastening History) coil write. : id=" & id.ToString
					MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_5")
					Exit Function
				End If
			End If
			result = 1
		Else
			LogMessage = "Fails to Result Alloc (for Fastening History) write. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc (for Fastening History) write. : id=" & id.ToString)
		End If

		Return result

	End Function

	''' <summary>
	''' Same construction for the torque-curve-history map at words 648 to 650, plus 651 in
	''' inspection mode. Here a failed coil wait leaves LogMessage unchanged.
	''' </summary>
	Public Function WriteBlock5TrcHistoryAlloc(ByVal id As Integer, ByVal arr() As Integer, ByVal bitarr() As Integer, _
																		 Optional ByVal writeFlash As Boolean = True) As Integer
		Dim result As Integer = 0

		Dim WORD_COUNT As Integer = 3
		If (_ModeInspectionTorque) Then
			WORD_COUNT = 4
		End If

		' Wait until another process finishes
		If (WaitCoilFlagOff(id, 300) <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TO_EEPROM_5")
			Exit Function
		End If

		' EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY1_BIT_MAP, EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY2_BIT_MAP, EMF3_BLOCK_5_TRQ_CURVE_RESULT_HISTORY3_BIT_MAP clear
		For i = 0 To WORD_COUNT - 1 Step +1
			pData.ExMF(2, 648 + i).Value = 0
		Next

		Dim ind, iixx, jjxx, kkxx, regsz, addr As Integer
		' Amount ~
		For ind = 0 To arr.Length - 1 Step +1
			If (arr(ind) > 2) Then
				If (bitarr(arr(ind) - 1) > 0) Then
					iixx = bitarr(arr(ind) - 1) - 1
					If (iixx < 48) Then
						jjxx = 651 - Int(iixx / 16) - 1
						pData.ExMF(2, jjxx).Value += CUShort(1 << (iixx Mod 16))
					End If
				End If
			End If
		Next ind

		If (_ModeInspectionTorque) Then
			regsz = WORD_COUNT * 16
			For ind = &H30 To arr.Length - 1 Step +1
				If (arr(ind) > 2) Then
					If (bitarr(arr(ind) - 1) > 0) Then
						iixx = bitarr(arr(ind) - 1) - 1
						If (iixx < regsz) Then
							kkxx = 651
							pData.ExMF(2, kkxx).Value += CUShort(1 << (iixx Mod 16))
						End If
					End If
				End If
			Next ind
		End If

		addr = 648
		If (pMbHnr.WriteExtMemFileMulti(id, 2, addr, WORD_COUNT)) Then
			If (writeFlash) Then
				If (WriteCoilFlagOn(id, 300) <> 1) Then
					LogMessage = "Fails to Result Alloc (for Torque curve History) coil write. : id=" & id.ToString
					MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_5")
					Exit Function
				End If
			End If
			result = 1
		Else
			LogMessage = "Fails to Result Alloc (for Torque curve History) write. : id=" & id.ToString
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Result Alloc (for Torque curve History) write. : id=" & id.ToString)
		End If

		Return result

	End Function

#End Region	' #Region "Block5 EMF3_BLOCK_5_FASTENING_RESULT_MONITOR1_BIT_MAP"

#End Region	' #Region "Result Alloc"

#Region "Result Data"

	''' <summary>
	''' Filled by ReadResultData or MonitorResultData. Each element is an ArrayList of ResultEntity,
	''' one per entry of pResultAllocArr, with the newest record first.
	''' </summary>
	Private pResultDataArr As ArrayList

	' Fastening result data read logic 1
	Public Function ReadResultData(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		' Returns 1 when the list is filled or when no data exists, and 0 on a register or layout
		' read failure. Input register 12 onward gives the write pointer; register 14 is a flag
		' that, when 1, lets SetResultDataArr continue past record 0 into the top of the ring.
		Dim result, flag As Integer
		Dim result_last_point As Long
		Dim nCount, nRead As Integer
		result = 0

		pResultDataArr = New ArrayList

		nCount = 3
		nRead = pMbHnr.ReadInputRegMulti(id, 12, nCount)
		If (nRead = nCount) Then

			result_last_point = pMbHnr.ConvIRegToULong(id, 12)
			flag = pData.IReg(14).Value
			' A pointer of 0 with flag 0 means no record was ever written, so success is returned
			' with an empty list.
			If (result_last_point = 0 And flag = 0) Then
				' Data does not exist
				result = 1

			ElseIf (ReadBlock0ResultAlloc(id, bitarr) = 1) Then
				' No scan limit here, so only Search_Count and the extent of the ring stop the
				' walk.
				Read_Count_Max = Long.MaxValue
				If (SetResultDataArr(id, result_last_point, flag) >= 0) Then
					result = 1
				End If
			End If
		End If

		Return result

	End Function

	' Fastening result data read monitor
	Public Function MonitorResultData(ByVal id As Integer, ByVal bitarr() As Integer) As Integer
		' Returns -1 if input registers 15 to 17 cannot be read, 0 when there is nothing new or on
		' abort, and otherwise the number of matching new records. Only records written after the
		' pointer saved at this id's previous successful call are scanned.
		Dim result As Integer = -1
		Dim tmp1, tmp2, tmp3, tmp4 As Integer
		Dim tmp00 As Long
		Dim nCount, nRead As Integer

		pResultDataArr = New ArrayList

		nCount = 3
		nRead = pMbHnr.ReadInputRegMulti(id, 15, nCount)
		If (nRead <> nCount) Then
			Return result
		End If

		If (AbortReq) Then
			AbortReq = False
			result = 0
		Else
			tmp1 = 0																												' Tightening ID
			tmp2 = pData.IReg(16).Value
			tmp3 = pData.IReg(17).Value
			' Nothing is read while register 16 is nonzero or register 17 still equals the counter
			' saved at the last successful read.
			If (tmp1 <> 0 Or tmp2 <> 0 Or tmp3 = pFasCount(id - 1)) Then
				' Data does not exist
				result = 0

			ElseIf (AbortReq) Then
				AbortReq = False
				result = 0
			Else

				nCount = 3
				nRead = pMbHnr.ReadInputRegMulti(id, 12, nCount)
				If (nRead = nCount) Then
					If (AbortReq) Then
						AbortReq = False
						result = 0
					Else
						tmp00 = pMbHnr.ConvIRegToULong(id, 12)
						tmp4 = pData.IReg(14).Value

						' On the first call for an id, the current pointer becomes the baseline,
						' so the test below returns 0 and only later records get reported.
						If (pPrevPnt(id - 1) = -1) Then pPrevPnt(id - 1) = tmp00

						If (tmp00 = pPrevPnt(id - 1)) Then
							' Data does not exist
							result = 0

						ElseIf (ReadBlock0ResultAlloc(id, bitarr) = 1) Then
							If (AbortReq) Then
								AbortReq = False
								result = 0
							Else
								' Amount reading for Monitor
								If (tmp00 >= pPrevPnt(id - 1)) Then
									' Count of records written since last time; for example,
									' pointers 200 and then 230 allow 30 records to be scanned.
									Read_Count_Max = tmp00 - pPrevPnt(id - 1)
								Else
									Dim regNum As Integer = GetResultRegNum()
									' 1114112 is 17 files × 65536 registers, so pnt is the ring's
									' capacity in records. After a wrap with stride 128 (8704
									' records), a previous pointer of 8700 and a current one of 3
									' give 3 + 8704 - 8700 = 7.
									Dim pnt As Integer = ((1114112 \ regNum))

									Read_Count_Max = tmp00 + pnt - pPrevPnt(id - 1)
								End If

								If (SetResultDataArr(id, tmp00, tmp4) >= 0) Then
									' The counter and pointer are saved only after a successful
									' read, so a failed read is tried again on the next call.
									pFasCount(id - 1) = tmp3

									pPrevPnt(id - 1) = tmp00
									result = pResultDataArr.Count
								End If
							End If
						End If
					End If
				End If
			End If
		End If

		Return result

	End Function

	' Set Array
	Private Function SetResultDataArr(ByVal id As Integer, ByVal lastPnt As Long, ByVal flag As Integer) As Integer
		' Walks records backwards from lastPnt - 1, newest first, in chunks from
		' GetReadStartPoint. Each record is decoded with pResultAllocArr and kept if
		' isTargetResult accepts it. Returns the number collected, also after an abort, or -1 if a
		' register read comes back short.
		Dim result, fno, reg_num, read_size, cnt As Integer
		Dim put_Start_Point, tmp_last_point As Long
		Dim isReadedMax As Boolean
		Dim rtnCnt As Integer
		result = -1
		rtnCnt = 0
		reg_num = GetResultRegNum()
		tmp_last_point = lastPnt
		isReadedMax = False

		' When flag is 0 the walk stops at record 0. When flag is 1, reaching 0 sets isReadedMax,
		' and the walk continues down from the top of the ring until it gets back to lastPnt.
		While True
			If (AbortReq) Then
				AbortReq = False
				result = 0
				Exit While
			ElseIf (flag = 0 And tmp_last_point = 0) Then
				Exit While
			ElseIf (flag = 1 And tmp_last_point = 0) Then
				isReadedMax = True
			End If

			read_size = 0
			' Example with stride 16 and lastPnt 120: the chunk starts go 120 → 70 (capped at 50
			' records), then 20, then 0, so records 119 down to 0 are read.
			put_Start_Point = GetReadStartPoint(tmp_last_point, read_size)
			tmp_last_point = put_Start_Point

			If (isReadedMax And put_Start_Point <= lastPnt) Then
				' After wrapping, the chunk is shortened to end at lastPnt, so records below
				' lastPnt, already read in the first pass, are not read again.
				read_size = read_size - (lastPnt - put_Start_Point)
				put_Start_Point = lastPnt
				tmp_last_point = put_Start_Point
			End If

			Dim addr As Integer = 0

			fno = GetResultFileNo(put_Start_Point, addr)
			' One request fetches the whole chunk: stride × record count registers from file fno
			' starting at addr. A chunk never crosses a file boundary, because GetReadStartPoint
			' limits it to records before point within the same file.
			cnt = reg_num * read_size
			Dim readCnt As Integer = pMbHnr.ReadExtMemFileMulti(id, fno, addr, cnt)

			If (readCnt <> cnt) Then
				Return result
			End If

			' The chunk is walked from its highest record down, so results stay newest first.
			For i = read_size - 1 To 0 Step -1
				Dim list As New ArrayList
				For c = 0 To pResultAllocArr.Length - 1 Step +1
					' Each item is read at addr + stride × i + the item's Address.
					Dim entity As New ResultEntity(pResultAllocArr(c).IdNo, CnvResultValue(id, pResultAllocArr(c), fno, addr + reg_num * i))
					list.Add(entity)
				Next
				If (isTargetResult(list) = True) Then
					pResultDataArr.Add(list)

					If (pResultDataArr.Count >= Search_Count) Then
						Exit While
					End If
				End If

				' Every examined record counts toward Read_Count_Max, whether it is kept or not.
				rtnCnt = rtnCnt + 1

				If (rtnCnt >= Read_Count_Max) Then
					Exit While
				End If
			Next

			If (isReadedMax And put_Start_Point <= lastPnt) Then
				Exit While
			End If
		End While
		result = pResultDataArr.Count

		Return result
	End Function


	' Returns the Result Data list getted from Controller
	Public Function GetResultArray() As ArrayList
		' Returns Nothing before any read; each read method replaces the list at its start, even
		' when it then returns early.
		Return pResultDataArr
	End Function

	' Result Data Format on the Controller Memory
	Private Function GetResultRegNum() As Integer
		' Picks the smallest of 16, 32, 64, 128, 256 and 512 that holds pResultDataLength + 1
		' registers; for example, a length of 7 gives 16 and 79 gives 128. Every choice divides
		' 65536, so a record never spans two files. Above 511 it falls back to 16.
		Dim result, i, ir As Integer
		For i = 0 To 5
			ir = 16 * (2 ^ i)
			If (pResultDataLength + 1 <= ir) Then            ' 0xffff(Reserved) + pResultDataLength
				result = ir
				Return result
			End If
		Next
		result = 16
		Return result
	End Function

	''' <summary>
	''' Maps a record number to file 3 + offset \ 65536 and the register address inside that file,
	''' where offset = pointer × stride. For example, pointer 600 with stride 128 gives offset
	''' 76800, file 4, address 11264. Offsets of 17 × 65536 or more return -1 and leave addr
	''' unchanged.
	''' </summary>
	Private Function GetResultFileNo(ByVal pointer As Long, Optional ByRef addr As Integer = 0) As Integer
		Dim result As Integer
		Dim j, ier As Integer
		Dim resultPonterOffset As Long
		resultPonterOffset = pointer * GetResultRegNum()
		For j = 1 To 17
			ier = 65536 * j
			If (resultPonterOffset < ier) Then
				result = 3 + j - 1
				addr = resultPonterOffset Mod 65536
				Return result
			End If
		Next
		result = -1
		Return result
	End Function

	''' <summary>
	''' Returns the first record of the chunk that ends just below point, and sets count to the
	''' chunk's length. A point of 0 is treated as the top of the ring (1114112 / stride). A
	''' positive incoming count acts as an upper limit, and READ_RESULT_UNIT caps every chunk.
	''' </summary>
	Private Function GetReadStartPoint(ByVal point As Long, ByRef count As Integer) As Long
		Dim result As Long
		Dim fno, need_size As Integer
		Dim reg_num As Integer = GetResultRegNum()
		If (count > 0) Then need_size = count
		If (point = 0) Then
			point = 1114112 / reg_num
		End If
		' GetResultFileNo is called only for the address, which comes back through the ByRef
		' argument into fno. Address 0 means the whole previous file lies below point, so a full
		' file of records is allowed; otherwise only the records from the file start up to point.
		' Example: point 600 at stride 128 gives address 11264, which allows 88 records, capped to
		' 50, so the chunk starts at 550.
		GetResultFileNo(point, fno)
		If (fno = 0) Then
			count = Int(65536 / reg_num)
		Else
			count = Int(fno / reg_num)
		End If
		If (need_size > 0 And count > need_size) Then
			count = need_size
		End If
		If (count > READ_RESULT_UNIT) Then
			count = READ_RESULT_UNIT
		End If
		result = point - count

		Return result
	End Function

	''' <summary>
	''' Decodes one item at offset + entity.Address in file fno, using the type chosen by its item
	''' number. It works from the registers already held in pData after SetResultDataArr's read. A
	''' type name it does not handle returns Nothing.
	''' </summary>
	Private Function CnvResultValue(ByVal id As Integer, ByVal entity As ResultAllocEntity, ByVal fno As Integer, ByVal offset As Integer) As Object
		Dim result As Object = Nothing
		Dim adr As Integer = offset + entity.Address
		Dim readtype As String = pRegTypeArr(entity.IdNo - 1)

		If (readtype = "UInt16") Then
			result = pData.ExMF(fno, adr).Value
		ElseIf (readtype = "Int16") Then
			result = CShort(pData.ExMF(fno, adr).SValue)
		ElseIf (readtype = "UInt32") Then
			result = pMbHnr.ConvExMFToULong(id, fno, adr)
		ElseIf (readtype = "Int32") Then
			result = pMbHnr.ConvExMFToSLong(id, fno, adr)
		ElseIf (readtype = "String") Then
			' Strings are Shift_JIS, packed high byte first in each register. Decoding ends at the
			' first 0 or &HFF byte or after Size registers. If the first byte ends it, buf is
			' resized to zero length and the result is an empty string.
			Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
			Dim buf(entity.Size * 2 - 1) As Byte
			Dim byteCnt As Integer = 0
			For i = 0 To entity.Size - 1 Step +1
				If (pData.ExMF(fno, adr + i).HiByte = 0 Or pData.ExMF(fno, adr + i).HiByte = &HFF) Then Exit For
				buf(i * 2) = pData.ExMF(fno, adr + i).HiByte
				byteCnt = byteCnt + 1
				If (pData.ExMF(fno, adr + i).LoByte = 0 Or pData.ExMF(fno, adr + i).LoByte = &HFF) Then Exit For
				buf(i * 2 + 1) = pData.ExMF(fno, adr + i).LoByte
				byteCnt = byteCnt + 1
			Next
			ReDim Preserve buf(byteCnt - 1)
			result = enc.GetString(buf)
		ElseIf (readtype = "BitStr") Then
			Dim bitstr As String = ""
			For i = 0 To entity.Size - 1 Step +1
				bitstr = bitstr & pData.ExMF(fno, adr + i).BitString
			Next
			result = bitstr
		ElseIf (readtype = "DateTime") Then
			Dim yr As Integer
			Dim mon As Integer
			Dim dy As Integer
			Dim hr As Integer
			Dim min As Integer
			Dim sec As Integer
			' Each register holds two fields, high byte then low: the year offset from 2000 and
			' the month, then the day and hour, then the minute and second.
			yr = 2000 + pData.ExMF(fno, adr).HiByte
			mon = pData.ExMF(fno, adr).LoByte
			dy = pData.ExMF(fno, adr + 1).HiByte
			hr = pData.ExMF(fno, adr + 1).LoByte
			min = pData.ExMF(fno, adr + 2).HiByte
			sec = pData.ExMF(fno, adr + 2).LoByte

			Dim dt As DateTime
			Try
				dt = New DateTime(yr, mon, dy, hr, min, sec)
			Catch ex As Exception
				' Any bytes that do not form a valid date, such as a month byte of 0, decode as
				' the fixed fallback here instead of raising an error.
				dt = New DateTime(2000, 1, 1, 0, 0, 0)
			End Try

			result = dt
		End If

		Return result
	End Function

	''' <summary>
	''' Applies the public Search_ filters to one decoded record and returns False at the first
	''' filter that fails. A filter is only checked when its item is enabled in the layout, because
	''' the loop only sees the record's own items.
	''' </summary>
	Private Function isTargetResult(ByVal list As ArrayList) As Boolean
		Dim result As Boolean = True

		Dim n, num As Integer
		Dim dt As DateTime
		Dim ystr As String
		Dim yuint As UInteger

		For n = 0 To list.Count - 1 Step +1
			Dim entity As ResultEntity = list(n)
			Select Case entity.ItemNo
				Case ItemNo_IdNo
					num = entity.Value
					If (num > 0 And num <= Search_IdNo.Length) Then
						' For example, a value of 5 with character 5 (index 4) of Search_IdNo set
						' to "0" drops the record.
						If (Search_IdNo.Substring(num - 1, 1) = "0") Then result = False
					End If

				Case ItemNo_JobNo
					num = entity.Value
					If (num > 0 And num <= Search_JobNo.Length) Then
						If (Search_JobNo.Substring(num - 1, 1) = "0") Then result = False
					ElseIf (AllowZero_JobNo = False) Then
						result = False
					End If

				Case ItemNo_ChNo
					num = entity.Value
					If (num > 0 And num <= Search_ChNo.Length) Then
						If (Search_ChNo.Substring(num - 1, 1) = "0") Then result = False
					End If

				Case ItemNo_YMD
					dt = entity.Value
					' The comparison uses the full timestamp, so a bound set to midnight drops
					' records from later that same day.
					If (Search_YMD < dt) Then result = False

				Case ItemNo_VIN
					ystr = entity.Value
					If (Search_VIN_Trim = True) Then ystr = Trim(ystr)
					If (Search_VIN.Length > 0 And Search_VIN <> ystr.ToString) Then result = False

				Case ItemNo_NgOnly
					yuint = entity.Value
					' Drops the record when none of the masked bits is set in the item's value.
					If (Search_NgOnly And (yuint And &HFFFFFFFF80D7FFFFUL) = 0) Then result = False

			End Select
			If (result = False) Then Exit For
		Next

		Return result
	End Function

#End Region	' #Region "Result Data"

	' Initialization of Result data
	Public Function InitResultData(ByVal id As Integer) As Integer
		' Clears stored results: once CheckFastenExecFlag passes, it takes COIL_LOCK, sets coil
		' 289, waits for that coil to read off, then releases the lock. Returns 1, the check's
		' code, or 0. Failures after the lock is taken release it before returning; a failed final
		' release returns 0.
		Dim result As Integer = 0
		Dim fc_rtn As Integer = CheckFastenExecFlag(id, False)
		If (fc_rtn <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & fc_rtn.ToString)
			result = fc_rtn
			Return result
		End If

		If (WriteCoilFlagOn(id, COIL_LOCK) <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
			Exit Function
		End If

		If (WriteCoilFlagOn(id, 289) <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_CLR_RESULT_DATA")
			WriteCoilFlagOff(id, COIL_LOCK)
			Exit Function
		End If

		If (WaitCoilFlagOff(id, 289) <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_CLR_RESULT_DATA")
			WriteCoilFlagOff(id, COIL_LOCK)
			Exit Function
		End If

		If (WriteCoilFlagOff(id, COIL_LOCK) <> 1) Then
			MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
			Exit Function
		End If

		result = 1
		Return result

	End Function

#End Region	' #Region "Public Procedure"

End Class
