'****************************************
'*IO Assign
'****************************************

''' <summary>I/O Assign</summary>
Public Class mbIoAssign
  Inherits mbStsCheck

  ''' <summary>I/O Assign parameter</summary>
  Dim pIoAssign As IoAssignEntity     'I/O assign data
  ''' <summary>
  ''' Stays -1 until ReadIoAssign succeeds. WriteIoAssign returns -3 while it is -1; otherwise it
  ''' writes to this ID, so a write goes to the controller that was last read successfully.
  ''' </summary>
  Dim pID As Integer = -1             'Controller network ID

  ''' <summary>Log message</summary>
  Public LogMessage As String = ""

  ''' <summary>
  ''' The id is passed only to the base constructor. ReadIoAssign takes its own id argument, and
  ''' only that one is stored in pID.
  ''' </summary>
  Public Sub New(mbHnr As mbHnr2K, Optional id As Integer = 1)
    MyBase.New(mbHnr, id)
  End Sub

  ''' <summary>Read all IO assign settings</summary>
  ''' <param name="id">Controller network ID</param>
  ''' <returns>1 for success, otherwise 0 is returned</returns>
  Public Function ReadIoAssign(id As Integer) As Integer

    ' Default result. Each Exit Function below returns 0 with LogMessage set, and pIoAssign and
    ' pID keep their previous values.
    ReadIoAssign = 0

    ' Coil 293 is the coil WriteIoAssign sets. Reading goes on only when the wait call returns 1,
    ' and the log text gives a write in progress as the reason for refusing.
    If WaitCoilFlagOff(id, 293) <> 1 Then
      LogMessage = "While writing from a different. : id=" & id.ToString
      Exit Function
    End If

    ' 288 bytes are 144 words, so this reads file 1 words 1792 to 1935, the range holding CntIn,
    ' CntOut, ExIn, RY01/RY02, RmIn and RmOut.
    Dim size As Integer = 288 \ 2 '288byte(144word)
    Dim address As Integer = 1792
    Dim c As Integer

    c = pMbHnr.ReadExtMemFileMulti(id, 1, address, size)
    ' The call's result is compared with the requested word count, so any shorter result fails the
    ' whole read.
    If c <> size Then
      LogMessage = "Fails to IO Assign read. : id=" & id.ToString
      Exit Function
    End If

    ' 192 bytes are 96 words, from 1952 to 2047. The last TCU word, TcuExOut index 31, is at 2016
    ' + 31 = 2047.
    size = 192 \ 2 'To Screen TCU(Block 26-32)
    address = 1952

    c = pMbHnr.ReadExtMemFileMulti(id, 1, address, size)
    If c <> size Then
      LogMessage = "Fails to TCU IO Assign read. : id=" & id.ToString
      Exit Function
    End If
    ' Built from pData only after both reads succeed. The entity copies the words at the same
    ' addresses, so later edits to it stay local until WriteIoAssign.
    pIoAssign = New IoAssignEntity(pData)
    pID = id
    ReadIoAssign = 1
  End Function

  ''' <summary>Get IO assign data</summary>
  ''' <returns>IO Assign data</returns>
  Public Function Item() As IoAssignEntity
    ' Returns Nothing until the first successful ReadIoAssign. After that it returns the same
    ' object on each call, so callers edit the cached entity in place.
    Item = pIoAssign
  End Function

  ''' <summary>Write IO assign data</summary>
  ''' <param name="writeFlash">True to write data into flash ROM(database). False, not to write into flash ROM.</param>
  ''' <returns>1 for success, minus value for HNR tightening error or 0 for unexpected error.</returns>
  Public Function WriteIoAssign(Ver As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

    ' Default result, returned by every Exit Function below, including a failed wait on coil 293
    ' and any failed block write.
    WriteIoAssign = 0
    ' -1 means ReadIoAssign never succeeded, so there is no entity to send.
    If pID = -1 Then
      LogMessage = "IO Assign is not read."
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "NOT_READ")
      Return -3
    End If

    ' The controller state is checked before anything is written. Any result other than 1 is
    ' passed back to the caller unchanged.
    Dim Res As Integer = CheckFastenExecFlag(pID, False)
    If Res <> 1 Then
      LogMessage = "During the tightening error."
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "CheckFastenExecFlag:Error:" & Res.ToString)
      Return Res
    End If

    If WaitCoilFlagOff(pID, 293) <> 1 Then
      LogMessage = "While writing from a different."
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WaitCoilFlagOff:COIL_WRITE_IO_ALLOCATION_AREA")
      Exit Function
    End If

    ' SetRegister copies the entity into pData before any block is sent. VB And evaluates both
    ' operands. If SetRegister returns False, nothing is sent and the result stays 0 with no
    ' LogMessage set.
    If pID >= 0 And pIoAssign.SetRegister(pData) Then
      ' 134 bytes are 67 words, 1792 to 1858. This covers CntIn 1792-1807, CntOut 1824-1839 and
      ' ExIn 1856-1858; word 1859, read into ExIn4, lies outside it.
      Dim Cnt As Integer = 134 \ 2
      Dim Adr As Integer = 1792
      Dim isOK As Boolean

      isOK = pMbHnr.WriteExtMemFileMulti(pID, 1, Adr, Cnt)
      If Not isOK Then
        LogMessage = "Fails to IO Assign write."
        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                   "WriteExtMemFileMulti:EMF2_IO_ALLOCATION_CNTIN01")
        Exit Function
      End If

      ' 128 bytes are 64 words, 1872 to 1935: RY01 and RY02 at 1872/1873, RmIn from 1888 and RmOut
      ' from 1920.
      Cnt = 128 \ 2 'To RY01/RY02(before 952)
      Adr = 1872

      ' Ver decides whether the TCU block is sent. With Ver 3 or less only the two blocks above
      ' are written; above 3 the 96-word TCU block at 1952 follows.
      If Ver <= 3 Then '952ではUSBインターフェイスがTCU前面に２つ増えているので
        isOK = pMbHnr.WriteExtMemFileMulti(pID, 1, Adr, Cnt)
        If isOK Then
          ' AndAlso means coil 293 is touched only when writeFlash is True. With False the blocks
          ' are written and the result is 1 without the coil being set.
          If writeFlash AndAlso WriteCoilFlagOn(pID, 293) <> 1 Then
            LogMessage = "Fails to IO Assign coil write.(Previous Type3)"
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                       "WriteCoilFlagOn:COIL_WRITE_IO_ALLOCATION_AREA")
            Exit Function
          End If
          WriteIoAssign = 1
        Else
          LogMessage = "Fails to IO Assign write.(Previous Type3)"
          MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                     "WriteExtMemFileMulti:EMF2_IO_ALLOCATION_RY01")
          Exit Function
        End If
      Else
        ' Same 64-word block as in the other branch; a failure here returns 0.
        isOK = pMbHnr.WriteExtMemFileMulti(pID, 1, Adr, Cnt)
        If Not isOK Then
          MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                     "WriteExtMemFileMulti:EMF2_IO_ALLOCATION_RY01")
          Exit Function
        End If

        ' 96 words from 1952 to 2047, the same TCU range ReadIoAssign reads.
        Cnt = 192 \ 2 'To Screen TCU(Block 26-32)
        Adr = 1952

        isOK = pMbHnr.WriteExtMemFileMulti(pID, 1, Adr, Cnt)
        If isOK Then
          If writeFlash AndAlso WriteCoilFlagOn(pID, 293) <> 1 Then
            LogMessage = "Fails to IO Assign coil write.(Since Type4)"
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                       "WriteCoilFlagOn:COIL_WRITE_IO_ALLOCATION_AREA")
            Exit Function
          End If

          WriteIoAssign = 1
        Else
          LogMessage = "Fails to IO Assign write.(Since Type4)"
          MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                     "WriteExtMemFileMulti:EMF2_TCU_IO_ALLOCATION_CNTIN01")
          Exit Function
        End If
      End If
    End If
  End Function

  ''' <summary>
  ''' Holds a copy of the I/O assignment words of file 1 from 1792 to 2047. The constructor copies
  ''' them out of a register store and SetRegister copies them back, using the same address for each
  ''' field in both directions.
  ''' </summary>
  Public Class IoAssignEntity
    ''' <summary>
    ''' Arrays are one element longer than transferred, but for mExIn, whose index 3 is read from
    ''' 1859 (the word of ExIn4) and not written. Index 16 here, and the last index of every other
    ''' array, never reaches the controller.
    ''' </summary>
    Private mCntIn(16) As Integer
    Private mCntOut(16) As Integer
    Private mExIn(3) As Integer
    Private mExIn4 As Integer
    Private mRY01 As Integer
    Private mRY02 As Integer
    Private mRmIn(16) As Integer
    Private mRmOut(16) As Integer
    Private mTcuIn(6) As Integer        '(TCU only)
    Private mTcuSw(3) As Integer        '(TCU only)
    Private mTcuOut(6) As Integer       '(TCU only)
    Private mTcuLed(6) As Integer       '(TCU only)
    Private mTcuExIn(32) As Integer     '(TCU only)
    Private mTcuExOut(32) As Integer    '(TCU only)

    ''' <summary>
    ''' Fields are read from the register store, not from the controller, so the caller must have
    ''' filled those addresses first. Because the Catch is empty, an exception part way through
    ''' leaves every later field at 0.
    ''' </summary>
    Public Sub New(reg As Modbus.modMbRegister)
      ' File 1, the file number ReadIoAssign and WriteIoAssign pass to the transfer calls.
      Dim id As Integer = 1
      Try
        For i As Integer = 0 To 15
          mCntIn(i) = reg.ExMF(id, 1792 + i).Value
        Next
        For i As Integer = 0 To 15
          mCntOut(i) = reg.ExMF(id, 1824 + i).Value
        Next
        For i As Integer = 0 To 3
          mExIn(i) = reg.ExMF(id, 1856 + i).Value
        Next
        ' Same word as mExIn(3). It is exposed only through the read-only ExIn4, and SetRegister
        ' never writes 1859.
        mExIn4 = reg.ExMF(id, 1859).Value
        mRY01 = reg.ExMF(id, 1872).Value
        mRY02 = reg.ExMF(id, 1873).Value
        For i As Integer = 0 To 15
          mRmIn(i) = reg.ExMF(id, 1888 + i).Value
        Next
        For i As Integer = 0 To 15
          mRmOut(i) = reg.ExMF(id, 1920 + i).Value
        Next
        For i As Integer = 0 To 5
          mTcuIn(i) = reg.ExMF(id, 1952 + i).Value
        Next
        For i As Integer = 0 To 2
          mTcuSw(i) = reg.ExMF(id, 1958 + i).Value
        Next
        For i As Integer = 0 To 5
          mTcuOut(i) = reg.ExMF(id, 1968 + i).Value
        Next
        For i As Integer = 0 To 2
          mTcuLed(i) = reg.ExMF(id, 1974 + i).Value
        Next
        For i As Integer = 0 To 31
          mTcuExIn(i) = reg.ExMF(id, 1984 + i).Value
        Next
        For i As Integer = 0 To 31
          mTcuExOut(i) = reg.ExMF(id, 2016 + i).Value
        Next
      Catch ex As Exception
      End Try
    End Sub

    ''' <summary>
    ''' Default property, so entity(i) means entity.CntIn(i). Indexes are 0-based, and an index
    ''' below 0 or above 16 throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property CntIn(index As Integer) As Integer
      Get
        Return mCntIn(index)
      End Get
      Set(ByVal value As Integer)
        mCntIn(index) = value
      End Set
    End Property
    Public Property CntOut(index As Integer) As Integer
      Get
        Return mCntOut(index)
      End Get
      Set(ByVal value As Integer)
        mCntOut(index) = value
      End Set
    End Property
    Public Property ExIn(index As Integer) As Integer
      Get
        Return mExIn(index)
      End Get
      Set(ByVal value As Integer)
        mExIn(index) = value
      End Set
    End Property
    ''' <summary>
    ''' Read-only; the word it reflects lies outside the blocks WriteIoAssign sends.
    ''' </summary>
    Public ReadOnly Property ExIn4() As Integer
      Get
        Return mExIn4
      End Get
    End Property
    Public Property RY01() As Integer
      Get
        Return mRY01
      End Get
      Set(ByVal value As Integer)
        mRY01 = value
      End Set
    End Property
    Public Property RY02() As Integer
      Get
        Return mRY02
      End Get
      Set(ByVal value As Integer)
        mRY02 = value
      End Set
    End Property
    Public Property RmIn(index As Integer) As Integer
      Get
        Return mRmIn(index)
      End Get
      Set(ByVal value As Integer)
        mRmIn(index) = value
      End Set
    End Property
    Public Property RmOut(index As Integer) As Integer
      Get
        Return mRmOut(index)
      End Get
      Set(ByVal value As Integer)
        mRmOut(index) = value
      End Set
    End Property
    Public Property TcuIn(index As Integer) As Integer
      Get
        Return mTcuIn(index)
      End Get
      Set(ByVal value As Integer)
        mTcuIn(index) = value
      End Set
    End Property
    Public Property TcuSw(index As Integer) As Integer
      Get
        Return mTcuSw(index)
      End Get
      Set(ByVal value As Integer)
        mTcuSw(index) = value
      End Set
    End Property
    Public Property TcuOut(index As Integer) As Integer
      Get
        Return mTcuOut(index)
      End Get
      Set(ByVal value As Integer)
        mTcuOut(index) = value
      End Set
    End Property
    Public Property TcuLed(index As Integer) As Integer
      Get
        Return mTcuLed(index)
      End Get
      Set(ByVal value As Integer)
        mTcuLed(index) = value
      End Set
    End Property
    Public Property TcuExIn(index As Integer) As Integer
      Get
        Return mTcuExIn(index)
      End Get
      Set(ByVal value As Integer)
        mTcuExIn(index) = value
      End Set
    End Property
    Public Property TcuExOut(index As Integer) As Integer
      Get
        Return mTcuExOut(index)
      End Get
      Set(ByVal value As Integer)
        mTcuExOut(index) = value
      End Set
    End Property

    ''' <summary>Set register data</summary>
    ''' <param name="reg">Register data</param>
    ''' <returns>True for success, otherwise False is returned</returns>
    Friend Function SetRegister(reg As Modbus.modMbRegister) As Boolean
      ' File 1, matching the constructor and the transfer calls.
      Dim id As Integer = 1
      Try
        For i As Integer = 0 To 15
          reg.ExMF(id, 1792 + i).Value = mCntIn(i)
        Next
        For i As Integer = 0 To 15
          reg.ExMF(id, 1824 + i).Value = mCntOut(i)
        Next
        For i As Integer = 0 To 2
          reg.ExMF(id, 1856 + i).Value = mExIn(i)
        Next
        ' RY01 and RY02 are the first two words of the second block WriteIoAssign sends.
        reg.ExMF(id, 1872).Value = mRY01
        reg.ExMF(id, 1873).Value = mRY02
        For i As Integer = 0 To 15
          reg.ExMF(id, 1888 + i).Value = mRmIn(i)
        Next
        For i As Integer = 0 To 15
          reg.ExMF(id, 1920 + i).Value = mRmOut(i)
        Next
        For i As Integer = 0 To 5
          reg.ExMF(id, 1952 + i).Value = mTcuIn(i)
        Next
        For i As Integer = 0 To 2
          reg.ExMF(id, 1958 + i).Value = mTcuSw(i)
        Next
        For i As Integer = 0 To 5
          reg.ExMF(id, 1968 + i).Value = mTcuOut(i)
        Next
        For i As Integer = 0 To 2
          reg.ExMF(id, 1974 + i).Value = mTcuLed(i)
        Next
        For i As Integer = 0 To 31
          reg.ExMF(id, 1984 + i).Value = mTcuExIn(i)
        Next
        For i As Integer = 0 To 31
          reg.ExMF(id, 2016 + i).Value = mTcuExOut(i)
        Next
        ' True only after every field is copied. An exception returns False, and the words already
        ' assigned stay changed in reg.
        Return True
      Catch ex As Exception
        Return False
      End Try
    End Function

  End Class

End Class


''' <summary>Channel Parameter</summary>
Public Class mbJobParam
  Inherits mbStsCheck

  ''' <summary>CH Parameter data</summary>
  Dim pJobParam As JobParamEntity     'CH Parameter data
  ''' <summary>
  ''' -1 until ReadJobParam succeeds, and WriteJobParam returns -3 while it is -1. InitJobParam
  ''' takes its own id and neither reads nor sets this field.
  ''' </summary>
  Dim pID As Integer = -1             'Controller network ID

  ''' <summary>Log output</summary>
  Public LogMessage As String = ""

  ''' <summary>
  ''' The id goes only to the base constructor; the read and init calls take their own id.
  ''' </summary>
  Public Sub New(mbHnr As mbHnr2K, Optional id As Integer = 1)
    MyBase.New(mbHnr, id)
  End Sub

  ''' <summary>Read job parameter</summary>
  ''' <param name="id">Controller network ID</param>
  ''' <param name="job">Job number(1-99)</param>
  ''' <returns>1 for success, minus value for error, or 0 for unexpected error</returns>
  Public Function ReadJobParam(id As Integer, job As Integer) As Integer

    Dim Cnt As Integer
    Dim Adr As Integer
    Dim c As Integer

    ' Default result: a failed wait or a short read returns 0, while an out-of-range job returns
    ' -4.
    ReadJobParam = 0
    ' Jobs are numbered 1 to 99, and this check runs before any controller access.
    If job < 1 Or job > 99 Then
      ReadJobParam = -4
      LogMessage = "Fails to CH parameter error. : id=" & id.ToString & " : job=" & job.ToString
      Exit Function
    End If

    ' Coil 245 is the coil WriteJobParam and InitJobParam set. Reading goes on only when the wait
    ' returns 1.
    If WaitCoilFlagOff(id, 245) <> 1 Then
      LogMessage = "While writing from a different. : id=" & id.ToString & " : job=" & job.ToString
      Exit Function

    End If

    Cnt = 38
    ' Each job has a 48-word slot in file 0, and the first 38 words are read. For job 3, (3 - 1) *
    ' 48 = 96, so words 16480 to 16517 are read.
    Adr = 16384 + ((job - 1) * 48)
    c = pMbHnr.ReadExtMemFileMulti(id, 0, Adr, Cnt)
    If c <> Cnt Then
      LogMessage = "Fails to Job read. : id=" & id.ToString & " : job=" & job.ToString
      Exit Function
    End If

    Cnt = 13
    ' Names are packed at 13 words per job from 28672. For job 3, 28672 + 26 = 28698, so words
    ' 28698 to 28710 are read.
    Adr = 28672 + ((job - 1) * 13)
    c = pMbHnr.ReadExtMemFileMulti(id, 0, Adr, Cnt)
    If c <> Cnt Then
      LogMessage = "Fails to job name read. : id=" & id.ToString & " : job=" & job.ToString
      Exit Function
    End If

    ' The entity is built from pData at the same job offsets, so both reads must have filled it.
    ' pID is stored only on success.
    pJobParam = New JobParamEntity(pData, job)
    pID = id
    ReadJobParam = 1
  End Function

  ''' <summary>Get channel parameter data</summary>
  ''' <returns>Channel parameter data</returns>
  Public Function Item() As JobParamEntity
    ' Nothing until ReadJobParam succeeds. After that it is the entity of the last job read,
    ' whatever job a later WriteJobParam names.
    Return pJobParam
  End Function

  ''' <summary>Write channel parameter data</summary>
  ''' <param name="job">Job number designation(1-99)</param>
  ''' <param name="writeFlash">True to write data into flash ROM(Database). False, not to write into flash ROM.</param>
  ''' <returns>1 for success, minus value for HNR tightening error or 0 for unexpected error.</returns>
  Public Function WriteJobParam(job As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

    Dim Cnt As Integer
    Dim Adr As Integer
    Dim isOK As Boolean

    ' Default result for the wait, SetRegister and transfer failures below.
    WriteJobParam = 0
    ' Accepts jobs 1 to 99 and returns -4 outside that range.
    If job < 1 Or job > 99 Then
      LogMessage = "CH parameter error. : job=" & job.ToString
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "PARAM_ERR")
      Return -4
    End If
    If pID = -1 Then
      LogMessage = "CH is not loaded. : job=" & job.ToString
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "NOT_READ")
      Return -3
    End If

    ' Writing is refused while the state check returns anything other than 1, and that value is
    ' passed back.
    Dim Res As Integer = CheckFastenExecFlag(pID, False)
    If Res <> 1 Then
      LogMessage = "During the tightening error. : job=" & job.ToString
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "CheckFastenExecFlag:Error:" & Res.ToString)
      Return Res
    End If

    If WaitCoilFlagOff(pID, 245) <> 1 Then
      LogMessage = "While writing from a different. : job=" & job.ToString
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WaitCoilFlagOff:COIL_WRITE_JOB_PARAM")
      Exit Function
    End If

    ' SetRegister uses the job given here, not the job the entity was read for. Writing an entity
    ' under another job number therefore copies it into that job's slot.
    If pID >= 0 And pJobParam.SetRegister(pData, job) Then

      Cnt = 38
      Adr = 16384 + ((job - 1) * 48)
      ' Same 38-word range ReadJobParam reads. The name block is sent only if this write succeeds.
      isOK = pMbHnr.WriteExtMemFileMulti(pID, 0, Adr, Cnt)
      If isOK Then
        Cnt = 13
        Adr = 28672 + ((job - 1) * 13)
        isOK = pMbHnr.WriteExtMemFileMulti(pID, 0, Adr, Cnt)
        If isOK Then
          ' With writeFlash False the coil is left alone and the result is still 1.
          If writeFlash AndAlso WriteCoilFlagOn(pID, 245) <> 1 Then
            LogMessage = "Fails to Job coil write. : job=" & job.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                       "WriteCoilFlagOn:COIL_WRITE_JOB_PARAM")
            Exit Function
          End If
          WriteJobParam = 1
        Else
          LogMessage = "Fails to Job write. : job=" & job.ToString
          MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                     "Fails to Job write1. : job=" & job.ToString)
        End If
      Else
        LogMessage = "Fails to Job write. : job=" & job.ToString
        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                   "Fails to Job write2. : job=" & job.ToString)
      End If
    End If
  End Function

  ''' <summary>Initialize job parameter(from ver. 1.1)</summary>
  ''' <param name="id">Controller network ID</param>
  ''' <returns>1 if successful, error code or 0.</returns>
  Public Function InitJobParam(id As Integer) As Integer
    '実行中か不定なのでチェックする
    Dim Res As Integer = CheckFastenExecFlag(id, False)
    ' Needs no prior read. Any result other than 1 from the state check is returned unchanged.
    If Res <> 1 Then
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "CheckFastenExecFlag:Error:" & Res.ToString)
      Return Res
    End If

    'Lock
    If WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOn:COIL_LOCK")
      ' A failed lock returns 0, the Integer default, before any other coil is touched.
      Exit Function
    End If

    '書込み中か不定なので確認する
    If WaitCoilFlagOff(id, 245) <> 1 Then
      ' Every failure from here on clears coil 83 and returns 0.
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOff:COIL_WRITE_JOB_PARAM")
      ' From here on the lock coil is set, so each failure path clears it before returning 0.
      WriteCoilFlagOff(id, COIL_LOCK)
      Exit Function
    End If

    'JOBパラメーターの初期化を指示
    If WriteCoilFlagOn(id, 242) <> 1 Then
      ' Coil 242 asks the controller to initialize the job parameters. The next wait treats the
      ' coil going off as completion.
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOn:COIL_INIT_JOB_PARAM")
      WriteCoilFlagOff(id, COIL_LOCK)
      Exit Function
    End If

    'JOBパラメーターの初期化が終わったか確認
    If WaitCoilFlagOff(id, 242) <> 1 Then
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOff:COIL_INIT_JOB_PARAM")
      WriteCoilFlagOff(id, COIL_LOCK)
      Exit Function
    End If

    'JOBパラメーターのDB保存を指示
    If WriteCoilFlagOn(id, 245) <> 1 Then
      ' After initialization, coil 245 is set and awaited the same way. WriteJobParam sets this
      ' coil when writeFlash is True.
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOn:COIL_WRITE_JOB_PARAM")
      WriteCoilFlagOff(id, COIL_LOCK)
      Exit Function
    End If

    'JOBパラメーターのDB保存が終わったか確認
    If WaitCoilFlagOff(id, 245) <> 1 Then
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOff:COIL_WRITE_JOB_PARAM")
      WriteCoilFlagOff(id, COIL_LOCK)
      Exit Function
    End If

    'Unlock
    If WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
      MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString,
                 "WriteCoilFlagOff:COIL_LOCK")
      ' A failed unlock returns 0 even though initialization and saving already succeeded.
      Exit Function
    End If

    ' pJobParam and pID are untouched, so an entity read before this call keeps the old values
    ' until ReadJobParam runs again.
    Return 1    '成功
  End Function

  ''' <summary>Channel parameter data</summary>
  Public Class JobParamEntity
    ''' <summary>
    ''' Job name decoded from the 13-word name area. It stays Nothing if the constructor throws
    ''' before reaching it.
    ''' </summary>
    Private mJobName As String
    Private mStartWaitTime As Integer
    Private mJobEndTime As Integer
    Private mCountMethod As Integer
    Private mLineControlSel As Integer
    Private mRepeatJob As Integer
    Private mToolLoosing As Integer
    ''' <summary>
    ''' 30 steps, one word each at 16390 to 16419, with Channel in the high byte and BatchSize in
    ''' the low byte.
    ''' </summary>
    Private mJobStep(29) As JobStepEntity
    Private mStepContinue As Integer
    Private mToolLocked As Integer

    Public Property JobName() As String
      Get
        Return mJobName
      End Get
      Set(ByVal value As String)
        mJobName = value
      End Set
    End Property
    Public Property StartWaitTime() As Integer
      Get
        Return mStartWaitTime
      End Get
      Set(ByVal value As Integer)
        mStartWaitTime = value
      End Set
    End Property
    Public Property JobEndTime() As Integer
      Get
        Return mJobEndTime
      End Get
      Set(ByVal value As Integer)
        mJobEndTime = value
      End Set
    End Property
    Public Property CountMethod() As Integer
      Get
        Return mCountMethod
      End Get
      Set(ByVal value As Integer)
        mCountMethod = value
      End Set
    End Property
    Public Property LineControlSel() As Integer
      Get
        Return mLineControlSel
      End Get
      Set(ByVal value As Integer)
        mLineControlSel = value
      End Set
    End Property
    Public Property RepeatJob() As Integer
      Get
        Return mRepeatJob
      End Get
      Set(ByVal value As Integer)
        mRepeatJob = value
      End Set
    End Property
    Public Property ToolLoosing() As Integer
      Get
        Return mToolLoosing
      End Get
      Set(ByVal value As Integer)
        mToolLoosing = value
      End Set
    End Property
    ''' <summary>
    ''' Steps are 1-based here: JobStep(1) is element 0 and JobStep(30) is element 29, while 0 or 31
    ''' throws. The stored object itself is returned, so setting its Channel or BatchSize changes
    ''' the entity directly.
    ''' </summary>
    Public Function JobStep(idx As Integer) As JobStepEntity
      Return mJobStep(idx - 1)
    End Function
    Public Property StepContinue() As Integer
      Get
        Return mStepContinue
      End Get
      Set(ByVal value As Integer)
        mStepContinue = value
      End Set
    End Property
    Public Property ToolLocked() As Integer
      Get
        Return mToolLocked
      End Get
      Set(ByVal value As Integer)
        mToolLocked = value
      End Set
    End Property


    Public Sub New(reg As Modbus.modMbRegister, job As Integer)
      ' File 0, the file number the job transfers use.
      Dim id As Integer = 0
      Dim i As Integer, cnt As Integer
      ' Start of the job's 48-word slot relative to 16384. The fields use the first 38 words,
      ' 16384 to 16421.
      Dim ofset As Integer = (job - 1) * 48
      Dim bytes() As Byte
      Dim cdic As System.Text.Encoding
      Dim hi As Byte, lo As Byte

      Try
        mStartWaitTime = reg.ExMF(id, ofset + 16384).Value
        mJobEndTime = reg.ExMF(id, ofset + 16385).Value
        mCountMethod = reg.ExMF(id, ofset + 16386).Value
        mLineControlSel = reg.ExMF(id, ofset + 16387).Value
        mRepeatJob = reg.ExMF(id, ofset + 16388).Value
        mToolLoosing = reg.ExMF(id, ofset + 16389).Value
        For i = 0 To mJobStep.Length - 1
          hi = reg.ExMF(id, ofset + 16390 + i).HiByte
          lo = reg.ExMF(id, ofset + 16390 + i).LoByte
          mJobStep(i) = New JobStepEntity(hi, lo)
        Next
        mStepContinue = reg.ExMF(id, ofset + 16420).Value
        mToolLocked = reg.ExMF(id, ofset + 16421).Value

        cdic = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' 27 bytes, enough for the 26 bytes that 13 words can hold.
        ReDim bytes(26)

        ' ofset is reused as the absolute address of the name area, 28672 plus 13 words per job.
        ofset = (job - 1) * 13 + 28672

        cnt = 0
        For i = 0 To 12
          ' Bytes are taken high byte first from each word, and a 0 or &HFF byte ends the name.
          ' For words &H4142 and &H4300, bytes &H41, &H42 and &H43 are taken and cnt ends at 3.
          If reg.ExMF(id, ofset + i).HiByte = &HFF Or reg.ExMF(id, ofset + i).HiByte = 0 Then
            Exit For
          End If
          bytes(i * 2) = reg.ExMF(id, ofset + i).HiByte
          cnt += 1
          If reg.ExMF(id, ofset + i).LoByte = &HFF Or reg.ExMF(id, ofset + i).LoByte = 0 Then
            Exit For
          End If
          bytes(i * 2 + 1) = reg.ExMF(id, ofset + i).LoByte
          cnt += 1
        Next
        ' With cnt 0, ReDim to upper bound -1 gives an empty array, so a name area that starts
        ' with 0 or &HFF decodes to an empty string.
        ReDim Preserve bytes(cnt - 1)
        ' The trimmed bytes are decoded as Shift_JIS.
        mJobName = cdic.GetString(bytes)
      Catch ex As Exception

      End Try
    End Sub

    ''' <summary>Set register data</summary>
    ''' <param name="reg">Register data</param>
    ''' <returns>True for success, otherwise False is returned</returns>
    Friend Function SetRegister(reg As Modbus.modMbRegister, job As Integer) As Boolean

      Dim id As Integer = 0
      Dim ofset As Integer = (job - 1) * 48

      Try
        ' Numeric fields go back to the same addresses the constructor read them from.
        reg.ExMF(id, ofset + 16384).Value = mStartWaitTime
        reg.ExMF(id, ofset + 16385).Value = mJobEndTime
        reg.ExMF(id, ofset + 16386).Value = mCountMethod
        reg.ExMF(id, ofset + 16387).Value = mLineControlSel
        reg.ExMF(id, ofset + 16388).Value = mRepeatJob
        reg.ExMF(id, ofset + 16389).Value = mToolLoosing
        reg.ExMF(id, ofset + 16421).Value = mToolLocked
        Dim bytes() As Byte
        Dim cdic As System.Text.Encoding
        For i As Integer = 0 To 29
          ' Each step is packed back into one word, Channel in the high byte and BatchSize in the
          ' low byte, the reverse of the constructor.
          reg.ExMF(id, ofset + 16390 + i).HiByte = mJobStep(i).Channel
          reg.ExMF(id, ofset + 16390 + i).LoByte = mJobStep(i).BatchSize
        Next
        reg.ExMF(id, ofset + 16420).Value = mStepContinue

        ofset = (job - 1) * 13 + 28672

        cdic = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' If mJobName is Nothing, GetBytes throws, and the function returns False after the
        ' numeric and step words were already written to reg.
        bytes = cdic.GetBytes(mJobName)
        ' Each of the 13 words is cleared first and then filled high byte first. A name shorter
        ' than 26 bytes therefore ends in 0, the terminator the constructor stops at, and bytes
        ' past the 26th are dropped. For three bytes, word 0 holds bytes 1 and 2, word 1 holds
        ' byte 3 and 0, and words 2 to 12 are 0.
        For i As Integer = 0 To 12
          reg.ExMF(id, ofset + i).Value = 0
          If i * 2 < bytes.Length Then
            reg.ExMF(id, ofset + i).HiByte = bytes(i * 2)
          End If
          If (i * 2 + 1) < bytes.Length Then
            reg.ExMF(id, ofset + i).LoByte = bytes(i * 2 + 1)
          End If
        Next

        Return True
      Catch ex As Exception
        Return False
      End Try
    End Function


    ''' <summary>
    ''' One job step: a channel number and a batch size, each one byte of a single register word.
    ''' </summary>
    Public Class JobStepEntity
      Private mChannel As Byte
      Private mBatchSize As Byte

      Public Property Channel() As Byte
        Get
          Return mChannel
        End Get
        Set(ByVal value As Byte)
          mChannel = value
        End Set
      End Property
      Public Property BatchSize() As Byte
        Get
          Return mBatchSize
        End Get
        Set(ByVal value As Byte)
          mBatchSize = value
        End Set
      End Property

      Public Sub New(ch As Byte, size As Byte)
        mChannel = ch
        mBatchSize = size
      End Sub
    End Class
  End Class

End Class
