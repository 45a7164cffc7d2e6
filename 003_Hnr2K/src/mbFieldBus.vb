' Reads, edits and writes a controller's fieldbus settings over Modbus: the system parameters, the
' input and output bit-map tables, the live values those tables point at, a carrier ID, a VIN area
' and two monitor areas. Every transfer goes through pMbHnr, and the code reads results from the
' register image pData after each read and fills pData before each write, so the two nested entity
' classes convert between pData words and typed fields. ReadParam must succeed before WriteParam,
' because it builds Param and records the unit id in pID, which WriteParam reuses. ReadBitMap
' fills InpMapList and OutMapList, whose entries WriteBitMap writes back as tables, while
' ReadValue and WriteValue move the live data at each entry's address. Tightening checks and coil
' handshakes come from the mbStsCheck base.
Imports Modbus

Public Class mbFieldBus
    Inherits mbStsCheck

    ''' <summary>
    ''' Field-type codes; nothing in this class compares FieldType with them, so the value is passed
    ''' through unchanged.
    ''' </summary>
    Public Const FB_TYPE_NONE As Integer = 0
    Public Const FB_TYPE_DEVICENET As Integer = 37
    Public Const FB_TYPE_PROFIBUS As Integer = 1
    Public Const FB_TYPE_CCLINK As Integer = 144

    ''' <summary>
    ''' Codes for FieldByteOrder; the class stores and writes this value but converts no data by it.
    ''' </summary>
    Public Const FB_LITTLE_ENDIAN As Integer = 0
    Public Const FB_BIG_ENDIAN As Integer = 1

    ''' <summary>
    ''' Holds a copy of the fieldbus system parameters taken from EMF file 0 of a register image;
    ''' setting properties changes only this copy until SetRegister puts it back into an image for
    ''' WriteParam to transfer.
    ''' </summary>
    Public Class FieldbusParamEntity
        Private mFieldType As Integer
        Private mFieldByteOrder As Integer
        Private mFieldInByteLen As Integer
        Private mFieldOutByteLen As Integer
        ''' <summary>
        ''' These six fields are loaded and stored only for controller types at or above
        ''' Handy2000Lite; for other types they stay zero after construction.
        ''' </summary>
        Private mDvicenetMacID As Integer
        Private mDvicenetBaudrate As Integer
        Private mProfibusNodeAddress As Integer
        Private mCCLinkStationNumber As Integer
        Private mCCLinkBaudRate As Integer
        Private mEthernetIPIPAddress As Integer

        Public Property FieldType() As Integer
            Set(ByVal value As Integer)
                mFieldType = value
            End Set
            Get
                Return (mFieldType)
            End Get
        End Property
        Public Property FieldByteOrder() As Integer
            Set(ByVal value As Integer)
                mFieldByteOrder = value
            End Set
            Get
                Return (mFieldByteOrder)
            End Get
        End Property
        Public Property FieldInByteLen() As Integer
            Set(ByVal value As Integer)
                mFieldInByteLen = value
            End Set
            Get
                Return (mFieldInByteLen)
            End Get
        End Property
        Public Property FieldOutByteLen() As Integer
            Set(ByVal value As Integer)
                mFieldOutByteLen = value
            End Set
            Get
                Return (mFieldOutByteLen)
            End Get
        End Property
        Public Property DvicenetMacID() As Integer
            Set(ByVal value As Integer)
                mDvicenetMacID = value
            End Set
            Get
                Return (mDvicenetMacID)
            End Get
        End Property
        Public Property DvicenetBaudrate() As Integer
            Set(ByVal value As Integer)
                mDvicenetBaudrate = value
            End Set
            Get
                Return (mDvicenetBaudrate)
            End Get
        End Property
        Public Property ProfibusNodeAddress() As Integer
            Set(ByVal value As Integer)
                mProfibusNodeAddress = value
            End Set
            Get
                Return (mProfibusNodeAddress)
            End Get
        End Property
        Public Property CCLinkStationNumber() As Integer
            Set(ByVal value As Integer)
                mCCLinkStationNumber = value
            End Set
            Get
                Return (mCCLinkStationNumber)
            End Get
        End Property
        Public Property CCLinkBaudRate() As Integer
            Set(ByVal value As Integer)
                mCCLinkBaudRate = value
            End Set
            Get
                Return (mCCLinkBaudRate)
            End Get
        End Property
        Public Property EthernetIPIPAddress() As Integer
            Set(ByVal value As Integer)
                mEthernetIPIPAddress = value
            End Set
            Get
                Return (mEthernetIPIPAddress)
            End Get
        End Property

        ''' <summary>
        ''' Copies the parameters out of reg, which ReadParam has just filled. Any exception is
        ''' swallowed, so fields assigned before the failure keep their values and the rest stay
        ''' zero.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister, ByVal ControllerType As mbHnr2K.Enum_ControllerType)
            Dim id As Integer = 0	' Only EMF1

            Try
                mFieldType = reg.ExMF(id, EMF1_S_PRM_39_FIELD_TYPE).Value
                mFieldByteOrder = reg.ExMF(id, EMF1_S_PRM_40_FIELD_BYTE_ORDER).Value
                mFieldInByteLen = reg.ExMF(id, EMF1_S_PRM_41_FIELD_IN_BYTE_LENGTH).Value
                mFieldOutByteLen = reg.ExMF(id, EMF1_S_PRM_42_FIELD_OUT_BYTE_LENGTH).Value
                ' Same threshold as ReadParam's 16-register read, so these registers are taken
                ' only when that read was made.
                If ControllerType >= mbHnr2K.Enum_ControllerType.Handy2000Lite Then
                    mDvicenetMacID = reg.ExMF(id, EMF1_S_PRM_DVICENET_MACID).Value
                    mDvicenetBaudrate = reg.ExMF(id, EMF1_S_PRM_DVICENET_BAUDRATE).Value
                    mProfibusNodeAddress = reg.ExMF(id, EMF1_S_PRM_PROFIBUS_NODE_ADDRESS).Value
                    mCCLinkStationNumber = reg.ExMF(id, EMF1_S_PRM_CCLINK_STATION_NUMBER).Value
                    mCCLinkBaudRate = reg.ExMF(id, EMF1_S_PRM_CCLINK_BAUD_RATE).Value
                    mEthernetIPIPAddress = reg.ExMF(id, EMF1_S_PRM_ETHERNETIP_IP_ADDRESS).Value
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Inverse of the constructor: writes every field back into reg using the same
        ''' controller-type threshold. Returns False on an exception, and registers written before
        ''' it keep their new values.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As modMbRegister, ByVal ControllerType As mbHnr2K.Enum_ControllerType) As Boolean
            Dim id As Integer = 0	' Only EMF1

            Try
                reg.ExMF(id, EMF1_S_PRM_39_FIELD_TYPE).Value = mFieldType
                reg.ExMF(id, EMF1_S_PRM_40_FIELD_BYTE_ORDER).Value = mFieldByteOrder
                reg.ExMF(id, EMF1_S_PRM_41_FIELD_IN_BYTE_LENGTH).Value = mFieldInByteLen
                reg.ExMF(id, EMF1_S_PRM_42_FIELD_OUT_BYTE_LENGTH).Value = mFieldOutByteLen
                If ControllerType >= mbHnr2K.Enum_ControllerType.Handy2000Lite Then
                    reg.ExMF(id, EMF1_S_PRM_DVICENET_MACID).Value = mDvicenetMacID
                    reg.ExMF(id, EMF1_S_PRM_DVICENET_BAUDRATE).Value = mDvicenetBaudrate
                    reg.ExMF(id, EMF1_S_PRM_PROFIBUS_NODE_ADDRESS).Value = mProfibusNodeAddress
                    reg.ExMF(id, EMF1_S_PRM_CCLINK_STATION_NUMBER).Value = mCCLinkStationNumber
                    reg.ExMF(id, EMF1_S_PRM_CCLINK_BAUD_RATE).Value = mCCLinkBaudRate
                    reg.ExMF(id, EMF1_S_PRM_ETHERNETIP_IP_ADDRESS).Value = mEthernetIPIPAddress
                End If
                Return (True)
            Catch ex As Exception
                Return (False)
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Set by a successful ReadParam and Nothing until then; WriteParam uses it only after
    ''' ReadParam has set pID.
    ''' </summary>
    Public Param As FieldbusParamEntity

    ''' <summary>
    ''' Data-type codes kept in the high nibble of an entry's first word; FB_DTYPE_LWORD spans two
    ''' registers and FB_DTYPE_CHAR spans as many registers as its byte count needs.
    ''' </summary>
    Public Const FB_DTYPE_BIT As Integer = 0
    Public Const FB_DTYPE_BYTE As Integer = 1
    Public Const FB_DTYPE_WORD As Integer = 2
    Public Const FB_DTYPE_LWORD As Integer = 3
    Public Const FB_DTYPE_CHAR As Integer = 4
    ''' <summary>
    ''' Register-type codes kept in the low nibble of the same word, matching Modbus coils, discrete
    ''' inputs, input registers and holding registers.
    ''' </summary>
    Public Const FB_RTYPE_COIL As Integer = 0
    Public Const FB_RTYPE_ISTS As Integer = 1
    Public Const FB_RTYPE_IREG As Integer = 3
    Public Const FB_RTYPE_HREG As Integer = 4
    ''' <summary>
    ''' Bit 7 of ByteNum for char entries: when set, the string starts in the high byte of the first
    ''' register, otherwise in its low byte; bits 0-6 hold the byte count.
    ''' </summary>
    Public Const FB_BYTE_HIGH As Integer = &H80	' in char type
    ''' <summary>
    ''' Address word of an unused entry, the same &amp;HFFFF that ends a bit-map table.
    ''' </summary>
    Public Const _MB_FIELD_BUS_ADDRESS_NONE As Long = &HFFFF

    ''' <summary>
    ''' One bit-map table entry, stored as two words: the first packs data type, register type and
    ''' byte count, the second holds the Modbus address. Value holds the live data that ReadValue
    ''' and WriteValue move.
    ''' </summary>
    Public Class FieldbusBitMapEntity
        Private mDataType As Integer
        Private mRegisterType As Integer
        Private mByteNum As Integer
        Private mAddress As Long
        Private mValue As Object

        Public Property DataType() As Integer
            Set(ByVal value As Integer)
                mDataType = value
            End Set
            Get
                Return (mDataType)
            End Get
        End Property
        Public Property RegisterType() As Integer
            Set(ByVal value As Integer)
                mRegisterType = value
            End Set
            Get
                Return (mRegisterType)
            End Get
        End Property
        Public Property ByteNum() As Integer
            Set(ByVal value As Integer)
                mByteNum = value
            End Set
            Get
                Return (mByteNum)
            End Get
        End Property
        Public Property Address() As Long
            Set(ByVal value As Long)
                mAddress = value
            End Set
            Get
                Return (mAddress)
            End Get
        End Property
        Public Property Value() As Object
            Set(ByVal value As Object)
                mValue = value
            End Set
            Get
                Return (mValue)
            End Get
        End Property

        ''' <summary>
        ''' An empty entry: &amp;HFF codes and the no-address marker, so ReadValue and WriteValue
        ''' stop when they reach it.
        ''' </summary>
        Public Sub New()
            mDataType = &HFF
            mRegisterType = &HFF
            mByteNum = &HFF
            mAddress = _MB_FIELD_BUS_ADDRESS_NONE
            mValue = Nothing
        End Sub

        Public Sub New(ByVal DataType As Integer, ByVal RegisterType As Integer, ByVal ByteNum As Integer, ByVal Address As Long)
            mDataType = DataType
            mRegisterType = RegisterType
            mByteNum = ByteNum
            mAddress = Address
            mValue = Nothing
        End Sub

        ''' <summary>
        ''' Unpacks the entry at idx of EMF file 1 from reg. Example: high byte &amp;H24 and low
        ''' byte 8 give DataType 2 (word), RegisterType 4 (holding register) and ByteNum 8, and the
        ''' following word becomes the address.
        ''' </summary>
        Friend Function GetRegister(ByVal reg As modMbRegister, ByVal idx As Integer) As Boolean
            mDataType = (reg.ExMF(1, idx).HiByte And &HF0) / 16
            mRegisterType = reg.ExMF(1, idx).HiByte And &HF
            mByteNum = reg.ExMF(1, idx).LoByte
            mAddress = reg.ExMF(1, idx + 1).Value
        End Function

        ''' <summary>
        ''' Repacks the fields the way GetRegister reads them: DataType 2 and RegisterType 4 give 2
        ''' * 16 + 4 = &amp;H24 in the high byte. Only reg changes here; WriteBitMap does the
        ''' transfer.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As modMbRegister, ByVal idx As Integer) As Boolean
            reg.ExMF(1, idx).HiByte = (mDataType * 16 + mRegisterType) And &HFFFF
            reg.ExMF(1, idx).LoByte = mByteNum
            reg.ExMF(1, idx + 1).Value = mAddress
        End Function

    End Class

    ''' <summary>
    ''' Entries from the input and output bit-map tables, refilled by ReadBitMap and written back in
    ''' list order by WriteBitMap; each item is a FieldbusBitMapEntity.
    ''' </summary>
    Public InpMapList As ArrayList
    Public OutMapList As ArrayList

    ''' <summary>
    ''' Unit id recorded by a successful ReadParam; -1 means no parameters have been read, which
    ''' WriteParam reports as NOT_READ.
    ''' </summary>
    Dim pID As Integer = -1
    ''' <summary>
    ''' Text of the last ReadParam or WriteParam failure; other methods do not set it, and it is not
    ''' cleared on success, so check the return code first.
    ''' </summary>
    Public LogMessage As String = ""

    ''' <summary>
    ''' id defaults to 1 and goes to mbStsCheck. Both lists start empty, so WriteBitMap called
    ''' before ReadBitMap writes two tables that hold only &amp;HFFFF.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)

        InpMapList = New ArrayList
        OutMapList = New ArrayList
    End Sub

	''' <summary>System Parameter (Fieldbus) Read.</summary>
	Public Function ReadParam(ByVal id As Integer, ByVal ControllerType As mbHnr2K.Enum_ControllerType) As Integer
		' Returns NG when WaitCoilFlagOff does not report COIL_WRITE_SYS_PARAM as off. It then
		' reads the four-register block at EMF1_S_PRM_39_FIELD_TYPE and, for Handy2000Lite and
		' above, the 16-register block at EMF1_S_PRM_DVICENET_MACID. Param and pID change only
		' after every read succeeds, so a failed call leaves the previous ones in place.
		Dim dsiz As Integer
		Dim _ret As Integer

		' Field Bus register edit is prohibited.
		_ret = Me.WaitCoilFlagOff(id, COIL_WRITE_SYS_PARAM)
		If _ret <> OK Then
			LogMessage = "While writing from a different. : id=" & id.ToString
			Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:Error")
			Return (NG)
		End If

		dsiz = 4
		_ret = pMbHnr.ReadExtMemFileMulti(id, 0, EMF1_S_PRM_39_FIELD_TYPE, dsiz)
		' The read reports how many registers arrived; any count short of dsiz is a failure.
		If _ret <> dsiz Then
			LogMessage = "Fails to System Parameter (Fieldbus) read. : id=" & id.ToString
			Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "ReadExtMemFileMulti:EMF1_S_PRM_39_FIELD_TYPE")
			Return (NG)
		End If

		If (ControllerType >= mbHnr2K.Enum_ControllerType.Handy2000Lite) Then
			dsiz = 16
			_ret = pMbHnr.ReadExtMemFileMulti(id, 0, EMF1_S_PRM_DVICENET_MACID, dsiz)
			If _ret <> dsiz Then
				LogMessage = "Fails to Handy2000Lite System Parameter (Fieldbus) read. : id=" & id.ToString
				Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "ReadExtMemFileMulti:EMF1_S_PRM_DVICENET_MACID")
				Return (NG)
			End If
		End If

		' FieldbusParamEntity copies its fields from pData, so it must be built after the reads
		' above.
		Param = New FieldbusParamEntity(pData, ControllerType)
		pID = id

		Return (OK)
	End Function

	''' <summary>System Parameter (Fieldbus) Write.</summary>
	Public Function WriteParam(Optional ByVal fieldLenChange As Boolean = False, Optional ByVal ControllerType As mbHnr2K.Enum_ControllerType = mbHnr2K.Enum_ControllerType.Handy2000, Optional ByVal writeFlash As Boolean = True) As Integer
		' Uses the unit id saved by ReadParam, not a parameter. Order: refuse if never read,
		' refuse while CheckFastenExecFlag reports a tightening, wait for COIL_WRITE_SYS_PARAM to
		' clear, copy Param into pData, write the register blocks, then optionally set
		' COIL_FIELD_LEN_CHANGE and COIL_WRITE_SYS_PARAM. Pass the ControllerType given to
		' ReadParam, since it decides which fields are copied and which blocks are written.
		Dim _ret As Integer
		Dim dsiz As Integer

		_ret = NG
		If (pID = -1) Then
			LogMessage = "System Parameter (Fieldbus) is not read."
			Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
			Return (NOT_READ)
		End If

		' Field Bus register edit while tightening is prohibited.
		_ret = Me.CheckFastenExecFlag(pID, False)
		If _ret <> OK Then
			LogMessage = "During the tightening error."
			Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & _ret.ToString)
			' Returns CheckFastenExecFlag's own code rather than NG, so callers can tell why the
			' write was refused.
			Return (_ret)
		End If
		' Field Bus register edit is prohibited.
		_ret = Me.WaitCoilFlagOff(pID, COIL_WRITE_SYS_PARAM)
		If _ret <> OK Then
			LogMessage = "While writing from a different."
			Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_SYS_PARAM")
			Return (NG)
		End If

		_ret = NG
		If (ControllerType >= mbHnr2K.Enum_ControllerType.Handy2000Lite) Then
			' And does not short-circuit, so Param.SetRegister updates the cache even when pID is
			' negative. If SetRegister fails, the function returns NG without a log
			' message.
			If (pID >= 0) And Param.SetRegister(pData, ControllerType) Then
				dsiz = 4
				' Writes back the four-register block ReadParam read; the 16-register block is
				' written only if this succeeds.
				If pMbHnr.WriteExtMemFileMulti(pID, 0, EMF1_S_PRM_39_FIELD_TYPE, dsiz) Then
					dsiz = 16
					If pMbHnr.WriteExtMemFileMulti(pID, 0, EMF1_S_PRM_DVICENET_MACID, dsiz) Then
						' COIL_FIELD_LEN_CHANGE is set before COIL_WRITE_SYS_PARAM; if it fails,
						' the registers are already written but COIL_WRITE_SYS_PARAM is left
						' unset.
						If fieldLenChange Then
							If ((Me.WriteCoilFlagOn(pID, COIL_FIELD_LEN_CHANGE) <> OK)) Then
								LogMessage = "Fails to System Parameter (Fieldbus) coil write."
								Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_FIELD_LEN_CHANGE")
								Return (NG)
							End If
						End If
						' With writeFlash False the registers are written and COIL_WRITE_SYS_PARAM
						' is not set.
						If writeFlash Then
							If ((Me.WriteCoilFlagOn(pID, COIL_WRITE_SYS_PARAM) <> OK)) Then
								LogMessage = "Fails to Handy2000Lite System Parameter (Fieldbus) coil write."
								Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
								Return (NG)
							End If
						End If
						_ret = OK
					Else
						LogMessage = "Fails to System Parameter (Fieldbus) write."
						Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_DVICENET_MACID")
						Return (NG)
					End If
				Else
					LogMessage = "Fails to System Parameter (Fieldbus) write."
					Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_39_FIELD_TYPE")
					Return (NG)
				End If
			End If
		Else
			' Same sequence as the branch above, without the 16-register block.
			If (pID >= 0) And Param.SetRegister(pData, ControllerType) Then
				dsiz = 4
				If pMbHnr.WriteExtMemFileMulti(pID, 0, EMF1_S_PRM_39_FIELD_TYPE, dsiz) Then

					If fieldLenChange Then
						If ((Me.WriteCoilFlagOn(pID, COIL_FIELD_LEN_CHANGE) <> OK)) Then
							LogMessage = "Fails to System Parameter (Fieldbus) coil write."
							Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_FIELD_LEN_CHANGE")
							Return (NG)
						End If
					End If
					If writeFlash Then
						If ((Me.WriteCoilFlagOn(pID, COIL_WRITE_SYS_PARAM) <> OK)) Then
							LogMessage = "Fails to Handy2000Lite System Parameter (Fieldbus) coil write."
							Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
							Return (NG)
						End If
					End If
					_ret = OK
				Else
					LogMessage = "Fails to System Parameter (Fieldbus) write."
					Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_39_FIELD_TYPE")
					Return (NG)
				End If
			End If
		End If

		' Still NG here only when the guarded SetRegister condition was False.
		Return (_ret)
	End Function


    ''' <summary>
    ''' Returns the carrier ID as two bytes per holding register, high byte first. Returns Nothing
    ''' on a short read. Example: HOLD_CURRENT_ID_LEN 13 gives 26 bytes.
    ''' </summary>
    Public Function ReadCrrID(ByVal id As Integer) As Byte()
        ' Sized for 27 bytes; ReDim Preserve below trims it to the j bytes filled, two per
        ' register.
        Dim csrc(26) As Byte
        Dim i, j As Integer
        Dim ret As Integer
        Dim retVin() As Byte
		Dim _dsiz As Integer

		_dsiz = HOLD_CURRENT_ID_LEN
		ret = pMbHnr.ReadHoldingRegMulti(id, HOLD_CURRENT_ID, _dsiz)
        If ret <> _dsiz Then
            ReadCrrID = Nothing
            Exit Function
        End If

        j = 0
        i = 0
        ' i counts registers and j counts bytes, so j ends at 2 * HOLD_CURRENT_ID_LEN.
        Do While i <= HOLD_CURRENT_ID_LEN - 1
            csrc(i * 2) = pData.HReg(HOLD_CURRENT_ID + i).HiByte
            j += 1
            csrc(i * 2 + 1) = pData.HReg(HOLD_CURRENT_ID + i).LoByte
            j += 1
            i += 1
        Loop

        ReDim Preserve csrc(j - 1)
        retVin = csrc

        ReadCrrID = retVin
    End Function

    ''' <summary>
    ''' Packs vin two bytes per register, high byte first, into HOLD_SETTING_VIN_AREA_LEN registers starting at
    ''' HOLD_SETTING_VIN_AREA. Bytes past the end of vin become zero, and bytes past 2 * HOLD_SETTING_VIN_AREA_LEN
    ''' are dropped. Example: 5 bytes give (v0,v1), (v2,v3), (v4,0), then zero registers.
    ''' </summary>
    Public Function WriteVIN(ByVal id As Integer, ByVal vin() As Byte) As Boolean
        Dim ret As Boolean = False
		Dim _dsiz As Integer

		_dsiz = HOLD_SETTING_VIN_AREA_LEN

		For i As Integer = 0 To _dsiz - 1
            ' Clearing the whole word first is what leaves a missing half at zero, such as the low
            ' byte after an odd-length vin.
            pData.HReg(HOLD_SETTING_VIN_AREA + i).Value = 0
            If i * 2 < vin.Length Then
                pData.HReg(HOLD_SETTING_VIN_AREA + i).HiByte = vin(i * 2)
            End If
            If (i * 2) + 1 < vin.Length Then
                pData.HReg(HOLD_SETTING_VIN_AREA + i).LoByte = vin(i * 2 + 1)
            End If
        Next
        ' Returns the Boolean from WriteHoldingRegMulti unchanged; a vin of Nothing throws at
        ' vin.Length before any write.
        ret = pMbHnr.WriteHoldingRegMulti(id, HOLD_SETTING_VIN_AREA, _dsiz)

        Return (ret)
    End Function

    ''' <summary>
    ''' Reads both 200-register bit-map tables from EMF file 1 and converts them into InpMapList and
    ''' OutMapList, two registers per entry, so each list holds at most 100 entries. Both tables are
    ''' read before either list is cleared, so a failed read leaves both lists unchanged.
    ''' </summary>
    Public Function ReadBitMap(ByVal id As Integer) As Integer
        Dim _ret As Integer = NG
        Dim dsiz As Integer
        Dim i, ridx As Integer

        dsiz = 200
        _ret = pMbHnr.ReadExtMemFileMulti(id, 1, EMF2_FIELDBUS_INPUT_BIT_MAP_LIST, dsiz)
        If _ret <> dsiz Then
            Return (NG)
        End If
        dsiz = 200
        _ret = pMbHnr.ReadExtMemFileMulti(id, 1, EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST, dsiz)
        If _ret <> dsiz Then
            Return (NG)
        End If

        ' convert
        InpMapList.Clear()
        For i = 0 To 99
            ridx = EMF2_FIELDBUS_INPUT_BIT_MAP_LIST + (i * 2)
            ' Only an entry whose two words are both &HFFFF ends the table; a single &HFFFF word
            ' does not. Example: entries 0-4 filled and entry 5 all &HFFFF give five items.
            If (pData.ExMF(1, ridx).Value = &HFFFF) And (pData.ExMF(1, ridx + 1).Value = &HFFFF) Then
                Exit For
            End If
            Dim fbbm As New FieldbusBitMapEntity
            fbbm.GetRegister(pData, ridx)
            InpMapList.Add(fbbm)
        Next
        OutMapList.Clear()
        For i = 0 To 99
            ridx = EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST + (i * 2)
            If (pData.ExMF(1, ridx).Value = &HFFFF) And (pData.ExMF(1, ridx + 1).Value = &HFFFF) Then
                Exit For
            End If
            Dim fbbm As New FieldbusBitMapEntity
            fbbm.GetRegister(pData, ridx)
            OutMapList.Add(fbbm)
        Next

        _ret = OK
        Return (_ret)
    End Function

    ''' <summary>
    ''' Rebuilds both tables in pData from the lists, writes 200 registers of each, then sets
    ''' COIL_WRITE_PLC_DEVICE_AREA when writeFlash is True. The input table goes first, so if the
    ''' output write fails the input table on the controller has already changed.
    ''' </summary>
    Public Function WriteBitMap(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Integer
        Dim _ret As Integer = NG
        Dim dsiz As Integer
        Dim i, widx As Integer
        Dim pici, poci As Integer
        Dim fbbm As FieldbusBitMapEntity

        ' clear bit map
        For i = 0 To 100
            widx = EMF2_FIELDBUS_INPUT_BIT_MAP_LIST + (i * 2)
            pData.ExMF(1, widx).Value = &HFFFF
            pData.ExMF(1, widx + 1).Value = &HFFFF
            widx = EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST + (i * 2)
            pData.ExMF(1, widx).Value = &HFFFF
            pData.ExMF(1, widx + 1).Value = &HFFFF
        Next
        ' Entries are written at their list position, so list order becomes table order.
        For pici = 0 To InpMapList.Count - 1
            fbbm = DirectCast(InpMapList(pici), FieldbusBitMapEntity)
            widx = EMF2_FIELDBUS_INPUT_BIT_MAP_LIST + (pici * 2)
            fbbm.SetRegister(pData, widx)
        Next
        For poci = 0 To OutMapList.Count - 1
            fbbm = DirectCast(OutMapList(poci), FieldbusBitMapEntity)
            widx = EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST + (poci * 2)
            fbbm.SetRegister(pData, widx)
        Next
        dsiz = 200
        If Not pMbHnr.WriteExtMemFileMulti(id, 1, EMF2_FIELDBUS_INPUT_BIT_MAP_LIST, dsiz) Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF2_FIELDBUS_INPUT_BIT_MAP_LIST")
            Return (NG)
        End If
        dsiz = 200
        If Not pMbHnr.WriteExtMemFileMulti(id, 1, EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST, dsiz) Then
            Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF2_FIELDBUS_OUTPUT_BIT_MAP_LIST")
            Return (NG)
        End If

        If writeFlash Then
            If Me.WriteCoilFlagOn(id, COIL_WRITE_PLC_DEVICE_AREA) <> OK Then
                Me.MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_PLC_DEVICE_AREA")
                Return (NG)
            End If
        End If

        _ret = OK
        Return (_ret)
    End Function

    ''' <summary>
    ''' Refreshes Value of each entry in mapArr from the controller and stops at the first entry
    ''' with no address. On a failed read it returns NG, and earlier entries stay updated.
    ''' </summary>
    Public Function ReadValue(ByVal id As Integer, ByVal mapArr As ArrayList) As Integer
        Dim _ret As Integer = NG
        Dim fbbm As FieldbusBitMapEntity
        Dim dlen, ridx As Integer
        Dim i, j, k As Integer
        Dim dbuf() As Byte
        ' Char entries are decoded as Shift_JIS bytes.
        Dim unicoder As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        For i = 0 To mapArr.Count - 1
            fbbm = DirectCast(mapArr(i), FieldbusBitMapEntity)
            If (fbbm.Address = _MB_FIELD_BUS_ADDRESS_NONE) Then
                Exit For
            End If

            ' Actual read data
            dlen = 1
            ' dlen is the number of registers or coils to read: 1 by default, 2 for LWORD, and for
            ' CHAR the byte count in ByteNum bits 0-6 rounded up to whole registers. Example:
            ' ByteNum &H85 gives (5 + 1) \ 2 = 3 registers.
            If (fbbm.DataType = FB_DTYPE_LWORD) Then
                dlen = 2
            ElseIf (fbbm.DataType = FB_DTYPE_CHAR) Then
                dlen = ((fbbm.ByteNum And &H7F) + 1) \ 2
            End If

            ridx = CInt(fbbm.Address)
            ' Each case reads into pData and copies to Value only when the full count arrived;
            ' otherwise Value keeps its old content.
            Select Case fbbm.RegisterType
                Case FB_RTYPE_COIL
                    _ret = pMbHnr.ReadCoilMulti(id, ridx, dlen)
                    If _ret = dlen Then
                        ' Only the coil at Address is stored, even when dlen coils were read.
                        fbbm.Value = pData.Coil(ridx).Value
                    End If
                Case FB_RTYPE_ISTS
                    _ret = pMbHnr.ReadInputStsMulti(id, ridx, dlen)
                    If _ret = dlen Then
                        fbbm.Value = pData.ISts(ridx).Value
                    End If
                Case FB_RTYPE_IREG
                    _ret = pMbHnr.ReadInputRegMulti(id, ridx, dlen)
                    If _ret = dlen Then
                        If (fbbm.DataType = FB_DTYPE_CHAR) Then
                            ' Unpacks up to ByteNum And &H7F bytes, high byte first. The first
                            ' register's high byte is skipped unless FB_BYTE_HIGH is set, and a
                            ' byte of &H00 or &HFF ends the string early. Example: ByteNum 5
                            ' without the flag takes lo0, hi1, lo1, hi2, lo2.
                            k = 0
                            ReDim dbuf(dlen * 2)
                            For j = 0 To dlen - 1
                                If (j > 0) Or ((fbbm.ByteNum And FB_BYTE_HIGH) <> 0) Then
                                    If (pData.IReg(ridx + j).HiByte = &HFF) Or (pData.IReg(ridx + j).HiByte = &H0) Then
                                        Exit For
                                    End If
                                    dbuf(k) = pData.IReg(ridx + j).HiByte
                                    k += 1
                                    If (k >= (fbbm.ByteNum And &H7F)) Then
                                        Exit For
                                    End If
                                End If

                                If (pData.IReg(ridx + j).LoByte = &HFF) Or (pData.IReg(ridx + j).LoByte = &H0) Then
                                    Exit For
                                End If
                                dbuf(k) = pData.IReg(ridx + j).LoByte
                                k += 1
                                If (k >= (fbbm.ByteNum And &H7F)) Then
                                    Exit For
                                End If
                            Next
                            ' If the first byte examined is a terminator, k is 0 and ReDim to -1
                            ' gives an empty array, so Value becomes an empty string.
                            ReDim Preserve dbuf(k - 1)
                            fbbm.Value = unicoder.GetString(dbuf)
                        ElseIf (fbbm.DataType = FB_DTYPE_LWORD) Then
                            fbbm.Value = pMbHnr.ConvIRegToULong(id, ridx)
                        Else
                            fbbm.Value = pData.IReg(ridx).Value
                        End If
                    End If
                Case FB_RTYPE_HREG
                    _ret = pMbHnr.ReadHoldingRegMulti(id, ridx, dlen)
                    If _ret = dlen Then
                        ' Same decoding as the input-register case, applied to holding registers.
                        If (fbbm.DataType = FB_DTYPE_CHAR) Then
                            k = 0
                            ReDim dbuf(dlen * 2)
                            For j = 0 To dlen - 1
                                If (j > 0) Or ((fbbm.ByteNum And FB_BYTE_HIGH) <> 0) Then
                                    If (pData.HReg(ridx + j).HiByte = &HFF) Or (pData.HReg(ridx + j).HiByte = &H0) Then
                                        Exit For
                                    End If
                                    dbuf(k) = pData.HReg(ridx + j).HiByte
                                    k += 1
                                    If (k >= (fbbm.ByteNum And &H7F)) Then
                                        Exit For
                                    End If
                                End If
                                If (pData.HReg(ridx + j).LoByte = &HFF) Or (pData.HReg(ridx + j).LoByte = &H0) Then
                                    Exit For
                                End If
                                dbuf(k) = pData.HReg(ridx + j).LoByte
                                k += 1
                                If (k >= (fbbm.ByteNum And &H7F)) Then
                                    Exit For
                                End If
                            Next
                            ReDim Preserve dbuf(k - 1)
                            fbbm.Value = unicoder.GetString(dbuf)
                        ElseIf (fbbm.DataType = FB_DTYPE_LWORD) Then
                            fbbm.Value = pMbHnr.ConvHRegToULong(id, ridx)
                        Else
                            fbbm.Value = pData.HReg(ridx).Value
                        End If
                    End If
                ' Unknown register types count as successes, so they do not stop the loop.
                Case Else
                    _ret = dlen
            End Select

            If _ret <> dlen Then
                Return (NG)
            End If
        Next

        Return (OK)
    End Function

    ''' <summary>
    ''' Sends each entry's Value to its address and returns NG at the first failed write. Entries
    ''' whose Value is Nothing are skipped before the address check, so such an entry never ends the
    ''' loop, even with no address. Only coils and holding registers are written; discrete inputs
    ''' and input registers are read-only in Modbus and count as success.
    ''' </summary>
    Public Function WriteValue(ByVal id As Integer, ByVal mapArr As ArrayList) As Integer
        Dim _ret As Boolean
        Dim fbbm As FieldbusBitMapEntity
        Dim dlen, ridx As Integer
        Dim i, j, k As Integer
        Dim dbuf() As Byte
        Dim unicoder As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        For i = 0 To mapArr.Count - 1
            fbbm = DirectCast(mapArr(i), FieldbusBitMapEntity)
            If (fbbm.Value Is Nothing) Then
                Continue For
            End If
            If (fbbm.Address = _MB_FIELD_BUS_ADDRESS_NONE) Then
                Exit For
            End If

            dlen = 1
            If (fbbm.DataType = FB_DTYPE_LWORD) Then
                dlen = 2
            ElseIf (fbbm.DataType = FB_DTYPE_CHAR) Then
                dlen = ((fbbm.ByteNum And &H7F) + 1) \ 2
            End If

            ridx = CInt(fbbm.Address)
            Select Case fbbm.RegisterType
                Case FB_RTYPE_COIL
                    ' Value is converted to Byte for the coil image, then dlen coils from Address
                    ' are written.
                    pData.Coil(ridx).Value = CType(fbbm.Value, Byte)
                    _ret = pMbHnr.WriteCoilMulti(id, ridx, dlen)
                Case FB_RTYPE_ISTS
                    _ret = True
                Case FB_RTYPE_IREG
                    _ret = True
                Case FB_RTYPE_HREG
                    If (fbbm.DataType = FB_DTYPE_CHAR) Then
                        ' Packs Shift_JIS bytes in the layout ReadValue unpacks: the first high
                        ' byte is used only when FB_BYTE_HIGH is set, and at most ByteNum And &H7F
                        ' bytes are written. Each register is zeroed first, so a shorter string
                        ' ends in &H00, which ReadValue treats as its end. Example: ByteNum 4, no
                        ' flag, "AB" gives registers (0,'A') and ('B',0).
                        dbuf = unicoder.GetBytes(CStr(fbbm.Value))
                        k = 0
                        For j = 0 To dlen - 1
                            pData.HReg(ridx + j).Value = 0
                            If (j > 0) Or ((fbbm.ByteNum And FB_BYTE_HIGH) <> 0) Then
                                If k < dbuf.Length Then
                                    pData.HReg(ridx + j).HiByte = dbuf(k)
                                    k += 1
                                    If (k >= (fbbm.ByteNum And &H7F)) Then
                                        Exit For
                                    End If
                                End If
                            End If
                            If k < dbuf.Length Then
                                pData.HReg(ridx + j).LoByte = dbuf(k)
                                k += 1
                                If (k >= (fbbm.ByteNum And &H7F)) Then
                                    Exit For
                                End If
                            End If
                        Next
                    ElseIf (fbbm.DataType = FB_DTYPE_LWORD) Then
                        ' LWORD values are handed to pMbHnr.ConvLongToHReg before the write of
                        ' dlen = 2 registers below.
                        pMbHnr.ConvLongToHReg(id, ridx, CType(fbbm.Value, Long))
                    Else
                        ' Other types fill one register; CType to UInt16 throws for values outside
                        ' 0 to 65535.
                        pData.HReg(ridx).Value = CType(fbbm.Value, UInt16)
                    End If
                    _ret = pMbHnr.WriteHoldingRegMulti(id, ridx, dlen)
                Case Else
                    _ret = True
            End Select

            ' Entries before the failing one are already written on the controller.
            If _ret = False Then
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "ret:" & _ret.ToString)
                Return (NG)
            End If
        Next

        Return (OK)
    End Function

    ''' <summary>
    ''' Reads regNum input registers starting at INPUT_FIELDBUS_INPUT_MONITOR. Returns Nothing when fewer are
    ''' read.
    ''' </summary>
    Public Function ReadInpMonitor(ByVal id As Integer, ByVal regNum As Integer) As UInt16()
        Dim stat() As UInt16 = Nothing
        Dim i As Integer
        ReDim stat(0)
        ' stat starts with one element but is never returned on its own; the function value is
        ' assigned only after a full read.
        Dim _ret As Integer = pMbHnr.ReadInputRegMulti(id, INPUT_FIELDBUS_INPUT_MONITOR, regNum)
        If _ret = regNum Then
            ReDim stat(regNum - 1)
            For i = 0 To regNum - 1
                stat(i) = pData.IReg(INPUT_FIELDBUS_INPUT_MONITOR + i).Value
            Next
            ReadInpMonitor = stat
        End If
    End Function

    ''' <summary>
    ''' Same as ReadInpMonitor, for the output monitor starting at INPUT_FIELDBUS_OUTPUT_MONITOR.
    ''' </summary>
    Public Function ReadOutMonitor(ByVal id As Integer, ByVal regNum As Integer) As UInt16()
        Dim stat() As UInt16 = Nothing
        Dim i As Integer
        ReDim stat(0)
        ' Both monitors are read from the input register space, not from holding registers.
        Dim _ret As Integer = pMbHnr.ReadInputRegMulti(id, INPUT_FIELDBUS_OUTPUT_MONITOR, regNum)
        If _ret = regNum Then
            ReDim stat(regNum - 1)
            For i = 0 To regNum - 1
                stat(i) = pData.IReg(INPUT_FIELDBUS_OUTPUT_MONITOR + i).Value
            Next
            ReadOutMonitor = stat
        End If
    End Function

End Class
