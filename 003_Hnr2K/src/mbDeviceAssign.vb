' Reads, holds and writes back a 140-word device-assignment block that starts at word 2048 of
' extended memory file 1 on the device reached through the inherited pMbHnr connection.
' ReadDeviceAssign reads the block into the shared register image pData and parses it into a
' DeviceAssignEntity. Callers edit that entity through Item, and WriteDeviceAssign then serialises
' it back into pData and sends the same range. Both directions first wait for the
' COIL_WRITE_PLC_DEVICE_AREA coil to be off. Writing needs a successful read first, because it
' reuses the station ID recorded by that read.
Imports Modbus

Public Class mbDeviceAssign
    Inherits mbStsCheck

    '装置割り付け設定データ
    Private pDeviceAssign As DeviceAssignEntity

    '読込済IDを表す
    '-1:未読込,0以上:読込済
    Private pID As Integer = -1

    ''' <summary>
    ''' The optional id defaults to 1 and goes to mbStsCheck together with the connection.
    ''' ReadDeviceAssign uses its own id argument and WriteDeviceAssign uses pID instead.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    '装置割り付け設定読込
    Public Function ReadDeviceAssign(ByVal id As Integer) As Integer

        Dim iRtn As Integer = 0
        Dim rtnBool As Integer

        ' Returns 0 without reading unless the wait reports the coil off, so the block is read
        ' only while that coil is clear.
        rtnBool = WaitCoilFlagOff(id, COIL_WRITE_PLC_DEVICE_AREA)
        If rtnBool <> 1 Then
            Return iRtn
        End If
        'レジスタ設定
        Dim wordNum As Integer = 2 * 70
        Dim wordIndex As Integer = 2048
        Dim rtn As Integer = pMbHnr.ReadExtMemFileMulti(id, 1, wordIndex, wordNum)

        ' A short or failed read leaves pDeviceAssign and pID untouched, so the result of an
        ' earlier successful read stays in effect.
        If rtn = wordNum Then

            ' The entity copies strings and integers out of pData when it is built, so later
            ' changes to pData do not reach it until the next read.
            pDeviceAssign = New DeviceAssignEntity(Me.pData)
            pID = id

            iRtn = 1
        End If

        Return iRtn
    End Function

    '装置割り付け設定をかえす
    Public Function Item() As DeviceAssignEntity
        ' Returns Nothing until ReadDeviceAssign has succeeded. The returned object is the same
        ' one WriteDeviceAssign serialises, so edits made to it are what get written.
        Return pDeviceAssign
    End Function

    'FASTEN実行チェック
    '装置割り付け設定書込
    Public Function WriteDeviceAssign(Optional ByVal writeFlash As Boolean = True) As Integer

        Dim iRtn As Integer = 0

        ' pID is set only by a successful read, and always together with pDeviceAssign, so this
        ' guard also ensures pDeviceAssign is not Nothing below.
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "NOT_READ")
            Return NOT_READ
        End If

        ' Any result other than 1 from the FASTEN check is passed to the caller unchanged as the
        ' result code.
        Dim rtn As Integer = CheckFastenExecFlag(pID, False)

        If rtn <> 1 Then
            MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & rtn.ToString)
            Return rtn
        End If

        rtn = WaitCoilFlagOff(pID, COIL_WRITE_PLC_DEVICE_AREA)
        If rtn <> 1 Then
            MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WaitCoilFlagOff:Error")
            Return 0
        End If

        'レジスタ設定
        If pID >= 0 And pDeviceAssign.SetRegister(Me.pData) Then
            Dim wordNum As Integer = 2 * 70
            Dim wordIndex As Integer = 2048
            ' Uses the same 140-word range as ReadDeviceAssign, so a read-edit-write sequence
            ' rewrites every word of the block.
            If pMbHnr.WriteExtMemFileMulti(pID, 1, wordIndex, wordNum) Then

                ' With writeFlash False the registers are sent but the coil is not raised, and the
                ' method still returns 1.
                If (writeFlash) Then
                    If WriteCoilFlagOn(pID, COIL_WRITE_PLC_DEVICE_AREA) <> 1 Then
                        MakeLogMsg(Me.GetType().ToString, System.Reflection.MethodInfo.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error")
                        Return 0
                    End If
                End If

                iRtn = 1
            End If
        End If

        Return iRtn
    End Function

    ''' <summary>
    ''' Parsed form of the 140-word block: two address strings, their in and out lengths, and four
    ''' tables of 32 register values. It is built from pData after a read, and SetRegister is its
    ''' inverse using the same word offsets.
    ''' </summary>
    Public Class DeviceAssignEntity
        Private mBitDevTopAddr As String
        Private mInBitLength As Integer
        Private mOutBitLength As Integer
        Private mWordDevTopAddr As String
        Private mInWordLength As Integer
        Private mOutWordLength As Integer
        Public Property BitDevTopAddr() As String
            Get
                Return mBitDevTopAddr
            End Get
            Set(ByVal value As String)
                mBitDevTopAddr = value
            End Set
        End Property
        Public Property InBitLength() As Integer
            Get
                Return mInBitLength
            End Get
            Set(ByVal value As Integer)
                mInBitLength = value
            End Set
        End Property
        Public Property OutBitLength() As Integer
            Get
                Return mOutBitLength
            End Get
            Set(ByVal value As Integer)
                mOutBitLength = value
            End Set
        End Property
        Public Property WordDevTopAddr() As String
            Get
                Return mWordDevTopAddr
            End Get
            Set(ByVal value As String)
                mWordDevTopAddr = value
            End Set
        End Property
        Public Property InWordLength() As Integer
            Get
                Return mInWordLength
            End Get
            Set(ByVal value As Integer)
                mInWordLength = value
            End Set
        End Property
        Public Property OutWordLength() As Integer
            Get
                Return mOutWordLength
            End Get
            Set(ByVal value As Integer)
                mOutWordLength = value
            End Set
        End Property
        ''' <summary>
        ''' Each array declared with upper bound 31 has 32 elements. The elements stay Nothing until
        ''' the constructor fills them.
        ''' </summary>
        Public InBitDevice(31) As pInBitDevice
        Public OutBitDevice(31) As pOutBitDevice
        Public InWordDevice(31) As pInWordDevice
        Public OutWordDevice(31) As pOutWordDevice


        ''' <summary>
        ''' Base for the four table entry types, holding one register value. The subclasses differ
        ''' only in type, so an entry of one table type cannot be placed in another table.
        ''' </summary>
        Public MustInherit Class AbstractPlcDevice
            Private mValue As Integer
            Public Property Value() As Integer
                Get
                    Return mValue
                End Get
                Set(ByVal value As Integer)
                    mValue = value
                End Set
            End Property
            Public Sub New()
                mValue = 0
            End Sub
        End Class
        Public Class pInBitDevice
            Inherits AbstractPlcDevice
            Public Sub New(ByVal val As Integer)
                Value = val
            End Sub
        End Class
        Public Class pOutBitDevice
            Inherits AbstractPlcDevice
            Public Sub New(ByVal val As Integer)
                Value = val
            End Sub
        End Class
        Public Class pInWordDevice
            Inherits AbstractPlcDevice
            Public Sub New(ByVal val As Integer)
                Value = val
            End Sub
        End Class
        Public Class pOutWordDevice
            Inherits AbstractPlcDevice
            Public Sub New(ByVal val As Integer)
                Value = val
            End Sub
        End Class

        ''' <summary>
        ''' Reads from file 1 of reg. Any exception is caught and discarded, so fields set before it
        ''' keep their values and the rest keep their defaults.
        ''' </summary>
        Public Sub New(ByVal reg As modMbRegister)
            Dim fn As Integer = 1
            Try
                Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' Nine bytes are allocated, but at most eight are filled, two per word across four
                ' words.
                Dim bA As Byte() = New Byte(8) {}
                Dim i2 As Integer = 0
                Dim l As Integer

                ' Bytes are taken high then low from words 2048 to 2051 until a byte is 0x00 or
                ' 0xFF. For example, words holding 0x41 0x42 and then 0x43 0x00 give i2 = 3 and a
                ' three-character string. A terminator in the very first byte gives i2 = 0 and an
                ' empty string.
                For l = 0 To 3
                    If reg.ExMF(fn, 2048 + l).HiByte = &HFF Or reg.ExMF(fn, 2048 + l).HiByte = &H0 Then
                        Exit For
                    Else
                        bA(l * 2) = reg.ExMF(fn, 2048 + l).HiByte
                        i2 = i2 + 1
                    End If

                    If reg.ExMF(fn, 2048 + l).LoByte = &HFF Or reg.ExMF(fn, 2048 + l).LoByte = &H0 Then
                        Exit For
                    Else
                        bA(l * 2 + 1) = reg.ExMF(fn, 2048 + l).LoByte
                        i2 = i2 + 1
                    End If
                Next
                ' Trims the buffer to the i2 bytes actually copied, so the unused zero slots are
                ' not decoded into the string.
                ReDim Preserve bA(i2 - 1)
                mBitDevTopAddr = encoding.GetString(bA)
                ' Lengths are taken as whole register values and are not split into bytes.
                mInBitLength = reg.ExMF(fn, 2052).Value
                mOutBitLength = reg.ExMF(fn, 2053).Value

                bA = New Byte(8) {}
                i2 = 0
                ' Applies the same terminated-string rule to words 2054 to 2057 for the word
                ' device address.
                For l = 0 To 3
                    If reg.ExMF(fn, 2054 + l).HiByte = &HFF Or reg.ExMF(fn, 2054 + l).HiByte = &H0 Then
                        Exit For
                    Else
                        bA(l * 2) = reg.ExMF(fn, 2054 + l).HiByte
                        i2 = i2 + 1
                    End If

                    If reg.ExMF(fn, 2054 + l).LoByte = &HFF Or reg.ExMF(fn, 2054 + l).LoByte = &H0 Then
                        Exit For
                    Else
                        bA(l * 2 + 1) = reg.ExMF(fn, 2054 + l).LoByte
                        i2 = i2 + 1
                    End If
                Next
                ReDim Preserve bA(i2 - 1)
                mWordDevTopAddr = encoding.GetString(bA)
                mInWordLength = reg.ExMF(fn, 2058).Value
                mOutWordLength = reg.ExMF(fn, 2059).Value

                ' The tables occupy consecutive 32-word runs: input bits at 2060, output bits at
                ' 2092, input words at 2124 and output words at 2156, ending at 2187.
                For l = 0 To InBitDevice.Length - 1
                    InBitDevice(l) = New pInBitDevice(reg.ExMF(fn, 2060 + l).Value)
                Next
                For l = 0 To OutBitDevice.Length - 1
                    OutBitDevice(l) = New pOutBitDevice(reg.ExMF(fn, 2092 + l).Value)
                Next
                For l = 0 To InWordDevice.Length - 1
                    InWordDevice(l) = New pInWordDevice(reg.ExMF(fn, 2124 + l).Value)
                Next
                For l = 0 To OutWordDevice.Length - 1
                    OutWordDevice(l) = New pOutWordDevice(reg.ExMF(fn, 2156 + l).Value)
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Writes this entity into reg at the offsets the constructor reads. Returns False if
        ''' anything throws, such as a Nothing address string or a Nothing table entry. Words
        ''' written before that point stay changed in reg.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As modMbRegister) As Boolean
            Dim fn As Integer = 1
            Try
                Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                Dim bA As Byte()
                bA = encoding.GetBytes(mBitDevTopAddr)
                Dim l As Integer
                For l = 0 To 3
                    ' Each address word is cleared first, so a string shorter than eight bytes
                    ' leaves 0x00 after it, which the constructor reads as the end. Bytes beyond
                    ' the eighth are dropped.
                    reg.ExMF(fn, 2048 + l).Value = 0
                    If (l * 2) < bA.Length Then
                        reg.ExMF(fn, 2048 + l).HiByte = bA(l * 2)
                    End If
                    If (l * 2 + 1) < bA.Length Then
                        reg.ExMF(fn, 2048 + l).LoByte = bA(l * 2 + 1)
                    End If
                Next
                reg.ExMF(fn, 2052).Value = mInBitLength
                reg.ExMF(fn, 2053).Value = mOutBitLength

                bA = encoding.GetBytes(mWordDevTopAddr)
                For l = 0 To 3
                    reg.ExMF(fn, 2054 + l).Value = 0
                    If (l * 2) < bA.Length Then
                        reg.ExMF(fn, 2054 + l).HiByte = bA(l * 2)
                    End If
                    If (l * 2 + 1) < bA.Length Then
                        reg.ExMF(fn, 2054 + l).LoByte = bA(l * 2 + 1)
                    End If
                Next
                reg.ExMF(fn, 2058).Value = mInWordLength
                reg.ExMF(fn, 2059).Value = mOutWordLength

                For l = 0 To InBitDevice.Length - 1
                    reg.ExMF(fn, 2060 + l).Value = InBitDevice(l).Value
                Next
                For l = 0 To OutBitDevice.Length - 1
                    reg.ExMF(fn, 2092 + l).Value = OutBitDevice(l).Value
                Next
                For l = 0 To InWordDevice.Length - 1
                    reg.ExMF(fn, 2124 + l).Value = InWordDevice(l).Value
                Next
                For l = 0 To OutWordDevice.Length - 1
                    reg.ExMF(fn, 2156 + l).Value = OutWordDevice(l).Value
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Class
