''' <summary>
''' Reads and writes a block of ToolsNet network settings kept in a controller's extended memory
''' file over Modbus, using the shared register image pData inherited from mbStsCheck.
''' ReadToolsNetSetup waits for coil 243 to be off, pulls 16 words starting at 160 into pData, then
''' copies them into a ToolsNetSetupEntity that Item exposes. WriteToolsNetSetup goes the other way:
''' callers edit that entity, it copies its fields back into pData, the block is sent, and coil 243
''' is optionally set to request a flash save. A successful read must come before a write, because
''' the entity is only created by reading. LogMessage holds the text of the latest failure.
''' </summary>
Public Class mbToolsNetSetup
    Inherits mbStsCheck
    Private pToolsNetSetup As ToolsNetSetupEntity
    ''' <summary>
    ''' Each failure overwrites this text and a success does not clear it, so it can still show an
    ''' old message after a later call succeeds.
    ''' </summary>
    Public LogMessage As String = ""
    Public Sub New(mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub
    Public Function ReadToolsNetSetup(id As Integer) As Integer
        ' Coil 243 must be off before reading; the log text treats a set coil as another writer
        ' still busy with this block, and reading then could catch it half-updated.
        If Me.WaitCoilFlagOff(id, 243) <> 1 Then
            LogMessage = "While writing from a different. : id=" & id.ToString
            Return 0
        End If

        Dim len As Integer = 16
        ' Asks for 16 words starting at 160, but the entity maps only 160 to 173, so the last two
        ' words are read and not used. Any return count other than 16 counts as a failed read.
        Dim retLen As Integer = Me.pMbHnr.ReadExtMemFileMulti(id, 0, 160, len)

        If retLen <> len Then
            LogMessage = "Fails to ToolsNet read."
            Return 0
        End If

        ' A new entity is built on every successful read, so edits made to the previous entity and
        ' not yet written are lost.
        Me.pToolsNetSetup = New ToolsNetSetupEntity(Me.pData)

        Return 1
    End Function
    ''' <summary>
    ''' Returns Nothing until a read has succeeded; changes made through this object are exactly
    ''' what WriteToolsNetSetup sends.
    ''' </summary>
    Public Function Item() As ToolsNetSetupEntity
        Return pToolsNetSetup
    End Function

    ''' <summary>
    ''' Returns 1 on success and 0 on a coil or transfer failure. A non-1 code from
    ''' CheckFastenExecFlag is passed back unchanged, so callers should test for 1 rather than for
    ''' 0.
    ''' </summary>
    Public Function WriteToolsNetSetup(ByVal id As Integer, Optional writeFlash As Boolean = True) As Integer

        Dim ret As Integer = 0
        ' Refuses to write while a tightening is in progress, before any coil is checked or data
        ' is sent.
        Dim retVal As Integer = Me.CheckFastenExecFlag(id, False)
        If retVal <> 1 Then
            '締結中エラー
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & retVal.ToString)
            Return retVal
        End If

        If Me.WaitCoilFlagOff(id, 243) <> 1 Then
            LogMessage = "While writing from a different. : id=" & id.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_SYS_PARAM")
            Return 0
        End If

        ' SetRegister copies the entity into pData before anything is sent; if it throws, nothing
        ' goes out and 0 is returned without a log message.
        If id >= 0 And Me.pToolsNetSetup.SetRegister(Me.pData) Then
            Dim len As Integer = 16
            ' Sends back the same 16-word block, so the two trailing words go out with whatever
            ' pData currently holds.
            If Me.pMbHnr.WriteExtMemFileMulti(id, 0, 160, len) Then
                'EEPROM書込み許可フラグ
                If writeFlash Then
                    ' With writeFlash False, the block is written but coil 243 is left alone and
                    ' the method still returns 1.
                    If Me.WriteCoilFlagOn(id, 243) <> 1 Then
                        LogMessage = "Fails to ToolsNet coil write."
                        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                        Return 0
                    End If
                End If
                ret = 1
            Else
                LogMessage = "Fails to ToolsNet write."
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_S_PRM_ToolsNet_SELECT")
            End If
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Holds fourteen integer settings, one per word from 160 to 173 in declaration order. The
    ''' constructor and SetRegister use the same address for each field, so a change to one mapping
    ''' needs the matching change in the other.
    ''' </summary>
    Public Class ToolsNetSetupEntity
        Private mToolsNetSelect As Integer
        Private mPIM_IPAddress1 As Integer
        Private mPIM_IPAddress2 As Integer
        Private mPIM_IPAddress3 As Integer
        Private mPIM_IPAddress4 As Integer
        Private mPIMPortNumber As Integer
        Private mEH2PortNumber As Integer
        Private mSystemType As Integer
        Private mSystemNumber As Integer
        Private mStationNumber As Integer
        Private mPIMTimeOut As Integer
        Private mAckWatiTimeOut As Integer
        Private mAckRetryCount As Integer
        Private mToolsNetKeepAlive As Integer

        Public Property ToolsNetSelect() As Integer
            Get
                Return Me.mToolsNetSelect
            End Get
            Set(ByVal value As Integer)
                Me.mToolsNetSelect = value
            End Set
        End Property

        Public Property PIM_IPAddress1() As Integer
            Get
                Return Me.mPIM_IPAddress1
            End Get
            Set(ByVal value As Integer)
                Me.mPIM_IPAddress1 = value
            End Set
        End Property

        Public Property PIM_IPAddress2() As Integer
            Get
                Return Me.mPIM_IPAddress2
            End Get
            Set(ByVal value As Integer)
                Me.mPIM_IPAddress2 = value
            End Set
        End Property

        Public Property PIM_IPAddress3() As Integer
            Get
                Return Me.mPIM_IPAddress3
            End Get
            Set(ByVal value As Integer)
                Me.mPIM_IPAddress3 = value
            End Set
        End Property

        Public Property PIM_IPAddress4() As Integer
            Get
                Return Me.mPIM_IPAddress4
            End Get
            Set(ByVal value As Integer)
                Me.mPIM_IPAddress4 = value
            End Set
        End Property

        Public Property PIMPortNumber() As Integer
            Get
                Return Me.mPIMPortNumber
            End Get
            Set(ByVal value As Integer)
                Me.mPIMPortNumber = value
            End Set
        End Property

        Public Property EH2PortNumber() As Integer
            Get
                Return Me.mEH2PortNumber
            End Get
            Set(ByVal value As Integer)
                Me.mEH2PortNumber = value
            End Set
        End Property

        Public Property SystemType() As Integer
            Get
                Return Me.mSystemType
            End Get
            Set(ByVal value As Integer)
                Me.mSystemType = value
            End Set
        End Property

        Public Property SystemNumber() As Integer
            Get
                Return Me.mSystemNumber
            End Get
            Set(ByVal value As Integer)
                Me.mSystemNumber = value
            End Set
        End Property

        Public Property StationNumber() As Integer
            Get
                Return Me.mStationNumber
            End Get
            Set(ByVal value As Integer)
                Me.mStationNumber = value
            End Set
        End Property

        Public Property PIMTimeOut() As Integer
            Get
                Return Me.mPIMTimeOut
            End Get
            Set(ByVal value As Integer)
                Me.mPIMTimeOut = value
            End Set
        End Property

        Public Property AckWatiTimeOut() As Integer
            Get
                Return Me.mAckWatiTimeOut
            End Get
            Set(ByVal value As Integer)
                Me.mAckWatiTimeOut = value
            End Set
        End Property

        Public Property AckRetryCount() As Integer
            Get
                Return Me.mAckRetryCount
            End Get
            Set(ByVal value As Integer)
                Me.mAckRetryCount = value
            End Set
        End Property

        Public Property ToolsNetKeepAlive() As Integer
            Get
                Return Me.mToolsNetKeepAlive
            End Get
            Set(ByVal value As Integer)
                Me.mToolsNetKeepAlive = value
            End Set
        End Property

        ''' <summary>
        ''' Reads each field from the ExMF entries at index 0. Any exception is swallowed, so that
        ''' field and all later ones keep 0. For example, a failure on 165 leaves PIMPortNumber
        ''' through ToolsNetKeepAlive at 0, while ToolsNetSelect and the four address fields keep
        ''' their values.
        ''' </summary>
        Sub New(ByVal reg As Modbus.modMbRegister)
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

            Dim id As Integer = 0
            Try
                Me.mToolsNetSelect = reg.ExMF(id, 160).Value
                Me.mPIM_IPAddress1 = reg.ExMF(id, 161).Value
                Me.mPIM_IPAddress2 = reg.ExMF(id, 162).Value
                Me.mPIM_IPAddress3 = reg.ExMF(id, 163).Value
                Me.mPIM_IPAddress4 = reg.ExMF(id, 164).Value
                Me.mPIMPortNumber = reg.ExMF(id, 165).Value
                Me.mEH2PortNumber = reg.ExMF(id, 166).Value
                Me.mSystemType = reg.ExMF(id, 167).Value
                Me.mSystemNumber = reg.ExMF(id, 168).Value
                Me.mStationNumber = reg.ExMF(id, 169).Value
                Me.mPIMTimeOut = reg.ExMF(id, 170).Value
                Me.mAckWatiTimeOut = reg.ExMF(id, 171).Value
                Me.mAckRetryCount = reg.ExMF(id, 172).Value
                Me.mToolsNetKeepAlive = reg.ExMF(id, 173).Value
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Assigns through SValue in the same order as the constructor. It returns False if any
        ''' assignment throws, but entries assigned before that point stay changed in reg.
        ''' </summary>
        Function SetRegister(ByVal reg As Modbus.modMbRegister) As Boolean

            Dim ret As Boolean

            Dim id As Integer = 0
            Try
                reg.ExMF(id, 160).SValue = Me.mToolsNetSelect
                reg.ExMF(id, 161).SValue = Me.mPIM_IPAddress1
                reg.ExMF(id, 162).SValue = Me.mPIM_IPAddress2
                reg.ExMF(id, 163).SValue = Me.mPIM_IPAddress3
                reg.ExMF(id, 164).SValue = Me.mPIM_IPAddress4
                reg.ExMF(id, 165).SValue = Me.mPIMPortNumber
                reg.ExMF(id, 166).SValue = Me.mEH2PortNumber
                reg.ExMF(id, 167).SValue = Me.mSystemType
                reg.ExMF(id, 168).SValue = Me.mSystemNumber
                reg.ExMF(id, 169).SValue = Me.mStationNumber
                reg.ExMF(id, 170).SValue = Me.mPIMTimeOut
                reg.ExMF(id, 171).SValue = Me.mAckWatiTimeOut
                reg.ExMF(id, 172).SValue = Me.mAckRetryCount
                reg.ExMF(id, 173).SValue = Me.mToolsNetKeepAlive

                ret = True
            Catch ex As Exception
                ret = False
            End Try
            Return ret
        End Function
    End Class
End Class
