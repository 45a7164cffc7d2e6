' Reads and writes a block of setup values held in extended memory file 0 of a device reached
' through the base class's pMbHnr, using coil 243 as a handshake between writers. ReadPFCSSetup
' waits for that coil to be off, reads 16 words starting at address 176 and 3 words starting at
' 208, then builds a PFCSSetupEntity from the shared pData register image. Callers change the
' entity's properties through Item. WritePFCSSetup then copies those values back into pData with
' SetRegister, writes the same two word ranges, and by default turns coil 243 on. Failures return
' 0 or a status code and leave a reason in LogMessage.
Imports Modbus

Public Class mbPFCSSetup
    Inherits mbStsCheck

    ''' <summary>
    ''' Set only by a successful ReadPFCSSetup, so it is Nothing before the first read; a later
    ''' failed read leaves the previous entity in place.
    ''' </summary>
    Private pPFCSSetup As PFCSSetupEntity
    ''' <summary>
    ''' Holds the text of the most recent failure; only the constructor clears it, so a later
    ''' success does not reset an earlier message.
    ''' </summary>
    Public LogMessage As String

    'Initialize--------------------------------------------------------------------------
    ' Argument:  None
    ' Return  :  None
    '------------------------------------------------------------------------------------
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        ' The optional id defaults to 1 and is passed to the base class unchanged; the read and
        ' write methods still take their own id on every call.
        MyBase.New(mbHnr, id)
        LogMessage = ""
    End Sub

    'Read setup data---------------------------------------------------------------------
    ' Argument:  id : open/close parameter                                      
    ' Return  :  0=Error, 1=Open                                        
    '------------------------------------------------------------------------------------
    Public Function ReadPFCSSetup(ByVal id As Integer) As Integer
        Dim acNum As Integer  'Returns the value of access count

        'Read the flag
        If WaitCoilFlagOff(id, 243) <> 1 Then
            LogMessage = "While writing from a different. : id=" & id.ToString
            Return 0
        End If

        'Read the PFCS set command
        Dim rdcnt As Integer = 16 'Word
        ' 16 words from address 176 cover addresses 176 through 191, which is the fifteen values
        ' the entity decodes plus one more word; a returned count other than 16 is treated as
        ' failure.
        acNum = pMbHnr.ReadExtMemFileMulti(id, 0, 176, rdcnt)
        If acNum <> rdcnt Then
            LogMessage = "Fails to PFCS read."
            Return 0
        End If

        'Read a PFCS machine ID
        rdcnt = 3 'Word
        ' 3 words from 208 cover the two machine ID words and word 210, which SetRegister uses as
        ' a zero terminator.
        acNum = pMbHnr.ReadExtMemFileMulti(id, 0, 208, rdcnt)
        If acNum <> rdcnt Then
            LogMessage = "Fails to PFCS read."
            Return 0
        End If

        ' The entity is decoded from the base's pData register image rather than from the read
        ' calls' return values, so it reflects whatever the two reads left there.
        pPFCSSetup = New PFCSSetupEntity(pData)
        Return 1  'Succeeded reading data
    End Function

    'List of PFCS set data---------------------------------------------------------------
    ' Argument:  None                                      
    ' Return  :  the list of PFCS set data                                        
    '------------------------------------------------------------------------------------
    Public Function Item() As PFCSSetupEntity
        ' Returns the same object that WritePFCSSetup later encodes, since PFCSSetupEntity is a
        ' class, so property changes made through it are the values that get written.
        Return pPFCSSetup
    End Function

    'Set PFCS--------------------------------------------------------------------------
    ' Argument:   id = Open/Close data
    ' Return  :   0 = Fail
    '             1 = Success
    '            -1 = Cannot transmit
    '            -2 = Tightening
    '------------------------------------------------------------------------------------
    Public Function WritePFCSSetup(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

        ' Runs before any other check; any status other than 1, such as the -1 or -2 listed above,
        ' is returned unchanged so callers can tell tightening apart from a plain failure.
        Dim fastenSts As Integer = CheckFastenExecFlag(id, False)
        If fastenSts <> 1 Then
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & fastenSts.ToString)
            Return fastenSts
        End If

        'Read the flag
        If WaitCoilFlagOff(id, 243) <> 1 Then
            LogMessage = "While writing from a different. : id=" & id.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_SYS_PARAM")
            Return 0
        End If

        'Write the PFCS set data
        If (id >= 0) And pPFCSSetup.SetRegister(pData) Then

            Dim wtcnt As Integer = 16 'Word
            ' Sends addresses 176 through 191 in one request; SetRegister never sets word 191, so
            ' that word goes out with whatever pData already held.
            If pMbHnr.WriteExtMemFileMulti(id, 0, 176, wtcnt) Then

                wtcnt = 3 'Word
                ' Sends 208 through 210, which are the two ID words and the zero placed in 210. If
                ' this write fails, the first block has already reached the device.
                If pMbHnr.WriteExtMemFileMulti(id, 0, 208, wtcnt) Then

                    'Write the flag
                    If writeFlash Then
                        If WriteCoilFlagOn(id, 243) <> 1 Then
                            LogMessage = "Fails to PFCS coil write."
                            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                            Return 0
                        End If
                    End If
                    Return 1 'Success to write the data
                Else
                    LogMessage = "Fails to PFCS write."
                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_PFCS_MACHIN_ID")
                End If
            Else
                LogMessage = "Fails to PFCS write."
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_PFCS_SELECT")
            End If
        End If
        ' Reached for a negative id, a failed SetRegister, or a failed write of either block.
        Return 0
    End Function

    'PFCS setting entity------------------------------------------------
    Public Class PFCSSetupEntity

        ''' <summary>
        ''' One field per word, in order, for addresses 176 through 190 of memory file 0; the
        ''' machine ID string below comes from words 208 and 209.
        ''' </summary>
        Private mPFCS_SELECT As Integer
        Private mEH2_PORT_NUMBER As Integer
        Private mMACHINE_ID_SELECT As Integer
        Private mDESTINATION_IP_ADDRESS1 As Integer
        Private mDESTINATION_IP_ADDRESS2 As Integer
        Private mDESTINATION_IP_ADDRESS3 As Integer
        Private mDESTINATION_IP_ADDRESS4 As Integer
        Private mDESTINATION_PORT_NUMBER As Integer
        Private mTIMEOUT_WAITING_FOR_ACK As Integer
        Private mTIMEOUT_RECEIVED_ACK_FROM_PFCS As Integer
        Private mTIMEOUT_TIME_TO_CONNECT As Integer
        Private mRETRY_RECEIVED_NAK As Integer
        Private mRETRY_TIME_OUT As Integer
        Private mAVI_BARCODE_SELECT As Integer
        Private mDEVICE_SELECT As Integer
        Private mPFCS_MACHIN_ID As String

        Public Property PFCS_SELECT() As Integer
            Get
                Return mPFCS_SELECT
            End Get
            Set(ByVal value As Integer)
                mPFCS_SELECT = value
            End Set
        End Property

        Public Property EH2_PORT_NUMBER() As Integer
            Get
                Return mEH2_PORT_NUMBER
            End Get
            Set(ByVal value As Integer)
                mEH2_PORT_NUMBER = value
            End Set
        End Property

        Public Property MACHINE_ID_SELECT() As Integer
            Get
                Return mMACHINE_ID_SELECT
            End Get
            Set(ByVal value As Integer)
                mMACHINE_ID_SELECT = value
            End Set
        End Property

        Public Property DESTINATION_IP_ADDRESS1() As Integer
            Get
                Return mDESTINATION_IP_ADDRESS1
            End Get
            Set(ByVal value As Integer)
                mDESTINATION_IP_ADDRESS1 = value
            End Set
        End Property

        Public Property DESTINATION_IP_ADDRESS2() As Integer
            Get
                Return mDESTINATION_IP_ADDRESS2
            End Get
            Set(ByVal value As Integer)
                mDESTINATION_IP_ADDRESS2 = value
            End Set
        End Property

        Public Property DESTINATION_IP_ADDRESS3() As Integer
            Get
                Return mDESTINATION_IP_ADDRESS3
            End Get
            Set(ByVal value As Integer)
                mDESTINATION_IP_ADDRESS3 = value
            End Set
        End Property

        Public Property DESTINATION_IP_ADDRESS4() As Integer
            Get
                Return mDESTINATION_IP_ADDRESS4
            End Get
            Set(ByVal value As Integer)
                mDESTINATION_IP_ADDRESS4 = Value
            End Set
        End Property

        Public Property DESTINATION_PORT_NUMBER() As Integer
            Get
                Return mDESTINATION_PORT_NUMBER
            End Get
            Set(ByVal value As Integer)
                mDESTINATION_PORT_NUMBER = Value
            End Set
        End Property

        Public Property TIMEOUT_WAITING_FOR_ACK() As Integer
            Get
                Return mTIMEOUT_WAITING_FOR_ACK
            End Get
            Set(ByVal value As Integer)
                mTIMEOUT_WAITING_FOR_ACK = value
            End Set
        End Property

        Public Property TIMEOUT_RECEIVED_ACK_FROM_PFCS() As Integer
            Get
                Return mTIMEOUT_RECEIVED_ACK_FROM_PFCS
            End Get
            Set(ByVal value As Integer)
                mTIMEOUT_RECEIVED_ACK_FROM_PFCS = value
            End Set
        End Property

        Public Property TIMEOUT_TIME_TO_CONNECT() As Integer
            Get
                Return mTIMEOUT_TIME_TO_CONNECT
            End Get
            Set(ByVal value As Integer)
                mTIMEOUT_TIME_TO_CONNECT = value
            End Set
        End Property

        Public Property RETRY_RECEIVED_NAK() As Integer
            Get
                Return mRETRY_RECEIVED_NAK
            End Get
            Set(ByVal value As Integer)
                mRETRY_RECEIVED_NAK = value
            End Set
        End Property

        Public Property RETRY_TIME_OUT() As Integer
            Get
                Return mRETRY_TIME_OUT
            End Get
            Set(ByVal value As Integer)
                mRETRY_TIME_OUT = value
            End Set
        End Property

        Public Property AVI_BARCODE_SELECT() As Integer
            Get
                Return mAVI_BARCODE_SELECT
            End Get
            Set(ByVal value As Integer)
                mAVI_BARCODE_SELECT = value
            End Set
        End Property

        Public Property DEVICE_SELECT() As Integer
            Get
                Return mDEVICE_SELECT
            End Get
            Set(ByVal value As Integer)
                mDEVICE_SELECT = value
            End Set
        End Property

        ''' <summary>
        ''' SetRegister slices this string into two-character pieces, so it must hold at least four
        ''' characters; only the first four are written.
        ''' </summary>
        Public Property PFCS_MACHIN_ID() As String
            Get
                Return mPFCS_MACHIN_ID
            End Get
            Set(ByVal value As String)
                mPFCS_MACHIN_ID = value
            End Set
        End Property

        ''' <summary>
        ''' Decodes the register image into fields. Each numeric field takes the Value of one word,
        ''' and the machine ID is rebuilt one character per byte.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister)
            Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim mfnum As Integer = 0  'Memory file number

            ' Any exception ends decoding silently. Fields not yet assigned keep their defaults,
            ' which is 0 for the numbers and Nothing for the ID if the failure happens before the
            ' ID is started.
            Try
                'PFCS information
                mPFCS_SELECT = reg.ExMF(mfnum, 176).Value
                mEH2_PORT_NUMBER = reg.ExMF(mfnum, 177).Value
                mMACHINE_ID_SELECT = reg.ExMF(mfnum, 178).Value
                mDESTINATION_IP_ADDRESS1 = reg.ExMF(mfnum, 179).Value
                mDESTINATION_IP_ADDRESS2 = reg.ExMF(mfnum, 180).Value
                mDESTINATION_IP_ADDRESS3 = reg.ExMF(mfnum, 181).Value
                mDESTINATION_IP_ADDRESS4 = reg.ExMF(mfnum, 182).Value
                mDESTINATION_PORT_NUMBER = reg.ExMF(mfnum, 183).Value
                mTIMEOUT_WAITING_FOR_ACK = reg.ExMF(mfnum, 184).Value
                mTIMEOUT_RECEIVED_ACK_FROM_PFCS = reg.ExMF(mfnum, 185).Value
                mTIMEOUT_TIME_TO_CONNECT = reg.ExMF(mfnum, 186).Value
                mRETRY_RECEIVED_NAK = reg.ExMF(mfnum, 187).Value
                mRETRY_TIME_OUT = reg.ExMF(mfnum, 188).Value
                mAVI_BARCODE_SELECT = reg.ExMF(mfnum, 189).Value
                mDEVICE_SELECT = reg.ExMF(mfnum, 190).Value
                mPFCS_MACHIN_ID = ""
                ' Words 208 and 209 each give two characters, high byte first, so the ID is always
                ' four characters long. A byte from 32 to 126 contributes the matching character
                ' of CnvString, and any other byte becomes a space. For example, a word with
                ' HiByte &H41 and LoByte &H09 adds CnvString's first character followed by a
                ' space.
                For i As Integer = 0 To 1
                    If (32 <= reg.ExMF(mfnum, 208 + i).HiByte) And (reg.ExMF(mfnum, 208 + i).HiByte <= 126) Then
                        mPFCS_MACHIN_ID = mPFCS_MACHIN_ID & (reg.ExMF(mfnum, 208 + i).CnvString).Substring(0, 1)
                    Else
                        mPFCS_MACHIN_ID = mPFCS_MACHIN_ID & " "
                    End If
                    If (32 <= reg.ExMF(mfnum, 208 + i).LoByte) And (reg.ExMF(mfnum, 208 + i).LoByte <= 126) Then
                        mPFCS_MACHIN_ID = mPFCS_MACHIN_ID & (reg.ExMF(mfnum, 208 + i).CnvString).Substring(1, 1)
                    Else
                        mPFCS_MACHIN_ID = mPFCS_MACHIN_ID & " "
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        'Function : Register the data
        'Argument : reg = Entired list
        'Return   : result status, true = success, false = fail
        '------------------------------------------------------------------------------------
        Public Function SetRegister(ByVal reg As modMbRegister) As Boolean
            ' Only memory file 0 is used, matching the addresses that WritePFCSSetup sends.
            Dim mfnum As Integer = 0  'Memory file number

            Try
                ' Mirrors the constructor's layout, writing through SValue into the same fifteen
                ' addresses from 176 to 190, in the same order.
                reg.ExMF(mfnum, 176).SValue = mPFCS_SELECT
                reg.ExMF(mfnum, 177).SValue = mEH2_PORT_NUMBER
                reg.ExMF(mfnum, 178).SValue = mMACHINE_ID_SELECT
                reg.ExMF(mfnum, 179).SValue = mDESTINATION_IP_ADDRESS1
                reg.ExMF(mfnum, 180).SValue = mDESTINATION_IP_ADDRESS2
                reg.ExMF(mfnum, 181).SValue = mDESTINATION_IP_ADDRESS3
                reg.ExMF(mfnum, 182).SValue = mDESTINATION_IP_ADDRESS4
                reg.ExMF(mfnum, 183).SValue = mDESTINATION_PORT_NUMBER
                reg.ExMF(mfnum, 184).SValue = mTIMEOUT_WAITING_FOR_ACK
                reg.ExMF(mfnum, 185).SValue = mTIMEOUT_RECEIVED_ACK_FROM_PFCS
                reg.ExMF(mfnum, 186).SValue = mTIMEOUT_TIME_TO_CONNECT
                reg.ExMF(mfnum, 187).SValue = mRETRY_RECEIVED_NAK
                reg.ExMF(mfnum, 188).SValue = mRETRY_TIME_OUT
                reg.ExMF(mfnum, 189).SValue = mAVI_BARCODE_SELECT
                reg.ExMF(mfnum, 190).SValue = mDEVICE_SELECT
                ' With an ID of "AB12", word 208 receives "AB" and word 209 receives "12". With
                ' "AB1", Substring(2, 2) throws, so the method returns False.
                For i As Integer = 0 To 1
                    reg.ExMF(mfnum, 208 + i).CnvString = mPFCS_MACHIN_ID.Substring(i * 2, 2)
                Next
                ' Word 210 is cleared so the three-word write starting at 208 ends with a zero
                ' word.
                reg.ExMF(mfnum, 210).SValue = &H0  'NULL data
                Return True
            Catch ex As Exception
                ' Words already assigned before the exception stay changed in pData, because
                ' nothing restores them.
                Return False
            End Try
        End Function
    End Class

End Class
