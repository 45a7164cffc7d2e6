' Holds an in-memory Modbus slave data image: coil and input-status bit tables, input and holding
' register tables, and a two-dimensional ExMF table indexed by file slot and address. The
' constructor fills every slot with an entry carrying its address and a zero value. Register
' entries offer several views of one 16-bit field: raw, signed, bytes, binary, hex and Shift_JIS
' text. Any write that changes a value raises an Updated flag shared by all entries of that kind,
' which other code can poll and clear. Dispose drops the arrays.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' modbus slave register data class
''' </summary>
Public Class modMbRegister
    Implements IDisposable

    ''' <summary>
    ''' register data array
    ''' </summary>
    Public Coil() As CoilEntity
    Public ISts() As IStsEntity
    Public IReg() As IRegEntity
    Public HReg() As HRegEntity
    ''' <summary>
    ''' ExMF is indexed (file slot, address); slot i holds entries whose FileNo is i + 1, so file
    ''' numbers start at 1 while the first index starts at 0.
    ''' </summary>
    Public ExMF(,) As ExMFEntity
    ''' <summary>
    ''' TRUE if this class is disposed
    ''' </summary>
    Public IsDisposed As Boolean = True
    ''' <summary>
    ''' Guards the release in Dispose so repeat calls skip it; IsDisposed starts True and becomes
    ''' False only at the end of the constructor, so an instance whose construction threw still
    ''' reads as disposed.
    ''' </summary>
    Private disposedValue As Boolean = False
    ''' <summary>
    ''' register data class constructor
    ''' </summary>
    Public Sub New(ByVal CoilMax As Integer, ByVal IstsMax As Integer, ByVal IregMax As Integer, ByVal HregMax As Integer, ByVal FnumMax As Integer, ByVal ExMFMax As Integer)
        ' ReDim bounds are inclusive, so CoilMax = 99 gives 100 coils at addresses 0 to 99, and no
        ' slot is Nothing after construction.
        ReDim Coil(CoilMax)
        For j = 0 To CoilMax
            Coil(j) = New CoilEntity(j, 0)
        Next
        ReDim ISts(IstsMax)
        For j = 0 To IstsMax
            ISts(j) = New IStsEntity(j, 0)
        Next
        ReDim IReg(IregMax)
        For j = 0 To IregMax
            IReg(j) = New IRegEntity(j, 0)
        Next
        ReDim HReg(HregMax)
        For j = 0 To HregMax
            HReg(j) = New HRegEntity(j, 0)
        Next
        ' Unlike the other tables, the first dimension has FnumMax slots (0 to FnumMax - 1), while
        ' ExMFMax stays inclusive.
        ReDim ExMF(FnumMax - 1, ExMFMax)
        For i = 0 To FnumMax - 1
            For j = 0 To ExMFMax
                ExMF(i, j) = New ExMFEntity(i + 1, j, 0)
            Next
        Next
        IsDisposed = False
    End Sub

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is not consulted; afterwards the public arrays are Nothing, so
        ' code that indexes them gets a NullReferenceException.
        If Not Me.disposedValue Then
            Me.Coil = Nothing
            Me.ISts = Nothing
            Me.IReg = Nothing
            Me.HReg = Nothing
            Me.ExMF = Nothing
            GC.Collect()
        End If
        Me.disposedValue = True
        IsDisposed = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Flags live in Shared fields, one per entry kind: raising Updated on one coil marks coils in
    ''' every modMbRegister instance as changed, and clearing it clears all. The kind is chosen by
    ''' runtime type name, so a subclass with any other name reads False and its writes are dropped.
    ''' </summary>
    Public MustInherit Class AbstractUpdatedFlag
        Friend Shared mCoilUpdated As Boolean
        Friend Shared mIStsUpdated As Boolean
        Friend Shared mIRegUpdated As Boolean
        Friend Shared mHRegUpdated As Boolean
        Friend Shared mExMFUpdated As Boolean
        <Xml.Serialization.XmlIgnore()> _
        Public Property Updated() As Boolean
            Get
                Select Case Me.GetType.Name
                    Case "CoilEntity"
                        Return mCoilUpdated
                    Case "IStsEntity"
                        Return mIStsUpdated
                    Case "IRegEntity"
                        Return mIRegUpdated
                    Case "HRegEntity"
                        Return mHRegUpdated
                    Case "ExMFEntity"
                        Return mExMFUpdated
                End Select
            End Get
            Set(ByVal value As Boolean)
                Select Case Me.GetType.Name
                    Case "CoilEntity"
                        mCoilUpdated = value
                    Case "IStsEntity"
                        mIStsUpdated = value
                    Case "IRegEntity"
                        mIRegUpdated = value
                    Case "HRegEntity"
                        mHRegUpdated = value
                    Case "ExMFEntity"
                        mExMFUpdated = value
                End Select
            End Set
        End Property
    End Class

    ''' <summary>
    ''' register object base class
    ''' </summary>
    Public MustInherit Class AbstractAddressEntity
        Inherits AbstractUpdatedFlag
        ''' <summary>
        ''' Stored as UInt32 but exposed as Integer through implicit conversions under Option Strict
        ''' Off; setting it never raises Updated.
        ''' </summary>
        Friend mAddress As UInt32
        Public Property Address() As Integer
            Get
                Return mAddress
            End Get
            Set(ByVal value As Integer)
                mAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Uppercase hex padded to at least four digits: address 26 gives 001A, and addresses above
        ''' 0xFFFF give more digits.
        ''' </summary>
        Friend ReadOnly Property X4String() As String
            Get
                Return String.Format("{0:X4}", mAddress)
            End Get
        End Property
    End Class

    Public MustInherit Class AbstractStatusEntity
        Inherits AbstractAddressEntity
        Friend mStatus As Byte
        Public Property Value() As Byte
            Get
                Return mStatus
            End Get
            Set(ByVal setval As Byte)
                ' Any nonzero input is stored as 1, and Updated is raised only when the bit flips,
                ' so writing 5 over a status of 1 changes nothing.
                If setval <> 0 Then setval = 1
                If mStatus <> setval Then
                    mStatus = setval
                    Updated = True
                End If
            End Set
        End Property
    End Class

    Public MustInherit Class AbstractRegisterEntity
        Inherits AbstractAddressEntity
        Friend mRegister As UInt16
        ''' <summary>
        ''' Every property below reads or writes this same field, and each raises Updated only when
        ''' its change test sees a difference.
        ''' </summary>
        Public Property Value() As UInt16
            Get
                Return mRegister
            End Get
            Set(ByVal setval As UInt16)
                Try
                    If mRegister <> setval Then
                        mRegister = setval
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property SValue() As Integer
            Get
                Dim wk As Int64
                ' Decodes two's complement by hand: with bit 15 set it inverts both bytes, negates
                ' and subtracts one. For 0xFFFE the inverted bytes give 1, then -1, then -2;
                ' 0x8000 gives -32768.
                If (HiByte And &H80) > 0 Then
                    wk = ((Not HiByte) And &H7F) * &H100
                    wk += (Not LoByte) And &HFF
                    wk *= -1
                    wk -= 1
                Else
                    wk = (HiByte And &H7F) * &H100
                    wk += LoByte
                End If
                Return CShort(wk)
            End Get
            Set(ByVal setval As Integer)
                ' mRegister is unsigned, so a negative setval never equals it, and negative writes
                ' always run and raise Updated.
                If mRegister <> setval Then
                    ' Reverses the getter: -2 becomes 1, whose inverted bytes with bit 15 forced
                    ' give 0xFFFE. Both branches mask with &H7F00, so 40000 (0x9C40) is stored as
                    ' 0x1C40. HiByte is written first so the LoByte setter reads the new high
                    ' byte.
                    If setval < 0 Then
                        setval += 1
                        setval *= -1
                        HiByte = Not CByte((setval And &H7F00) / 256)
                        LoByte = Not CByte(setval And &HFF)
                        HiByte = HiByte Or CByte(&H80)
                    Else
                        HiByte = CByte((setval And &H7F00) / 256)
                        LoByte = CByte(setval And &HFF)
                    End If
                    Updated = True
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property HiByte() As Byte
            Get
                ' &HFF00S is the Short -256; widened to Integer it keeps only the register's upper
                ' byte, and the division by 256 is exact, so 0x12AB gives 0x12.
                Return CByte((mRegister And CInt(&HFF00S)) / 256)
            End Get
            Set(ByVal setval As Byte)
                Try
                    If HiByte <> setval Then
                        ' Rebuilds the word from the new high byte and the current low byte: 0x12
                        ' over 0x34AB gives 0x12AB.
                        mRegister = setval * 256 + LoByte
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property LoByte() As Byte
            Get
                Return CByte(mRegister And &HFFS)
            End Get
            Set(ByVal setval As Byte)
                Try
                    If LoByte <> setval Then
                        mRegister = CInt(HiByte) * 256 + setval
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property BitString() As String
            Get
                ' Always 16 characters, most significant bit first: 5 gives 0000000000000101.
                Return Right(StrDup(16, "0") & Convert.ToString(mRegister, 2), 16)
            End Get
            Set(ByVal setval As String)
                ' Any character other than 0 or 1 makes Convert.ToUInt16 throw; the empty Catch
                ' leaves the register and Updated unchanged.
                If setval.Length <> 16 Then Exit Property
                Try
                    If BitString <> setval Then
                        mRegister = Convert.ToUInt16(setval, 2)
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property HexString() As String
            Get
                Return String.Format("{0:X4}", mRegister)
            End Get
            Set(ByVal setval As String)
                ' The change test compares text with the padded uppercase form, so writing ff over
                ' 0x00FF still stores 255 and raises Updated; non-hex text is dropped by the
                ' Catch.
                If setval.Length = 0 Or setval.Length > 4 Then Exit Property
                Try
                    If HexString <> setval Then
                        mRegister = Convert.ToUInt16(setval, 16)
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property CnvString() As String
            Get
                ' High byte first, so 0x4142 reads as AB, and a valid double-byte code reads as
                ' one character; any exception yields an empty string.
                Dim bytes(1) As Byte
                bytes(0) = HiByte
                bytes(1) = LoByte
                Try
                    Return System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bytes)
                Catch ex As Exception
                    Return ""
                End Try
            End Get
            Set(ByVal setval As String)
                ' An empty string zeros the register and raises Updated even when it was already
                ' zero.
                If setval.Length = 0 Then
                    HiByte = 0
                    LoByte = 0
                    Updated = True
                    Exit Property
                End If
                Try
                    If CnvString <> setval Then
                        ' Keeps only the first byte of each of the first two characters: AB stores
                        ' 0x4142, A stores 0x4100, a double-byte character keeps its lead byte,
                        ' and later characters are ignored.
                        Dim bytes() As Byte = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(setval.Substring(0, 1))
                        HiByte = bytes(0)
                        If setval.Length > 1 Then
                            bytes = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(setval.Substring(1, 1))
                            LoByte = bytes(0)
                        Else
                            LoByte = 0
                        End If
                        Updated = True
                    End If
                Catch ex As Exception
                End Try
            End Set
        End Property
    End Class

    ''' <summary>
    ''' coil entity class
    ''' </summary>
    Public Class CoilEntity
        Inherits AbstractStatusEntity
        ''' <summary>
        ''' The parameterless form lets the XML serializer build entries; both constructors write
        ''' fields directly, so construction never raises Updated.
        ''' </summary>
        Public Sub New()
            mAddress = 0
            mStatus = 0
        End Sub
        Public Sub New(ByVal addr As Integer, ByVal value As Byte)
            mAddress = addr
            mStatus = value
        End Sub
        Public ReadOnly Property StrAddress() As String
            Get
                ' 0x is the Modbus coil table prefix, not a hex marker: address 10 gives 0x000A.
                Return "0x" & X4String
            End Get
        End Property
    End Class

    ''' <summary>
    ''' input status entity class
    ''' </summary>
    Public Class IStsEntity
        Inherits AbstractStatusEntity
        Public Sub New()
            mAddress = 0
            mStatus = 0
        End Sub
        Public Sub New(ByVal addr As Integer, ByVal value As Byte)
            mAddress = addr
            mStatus = value
        End Sub
        Public ReadOnly Property StrAddress() As String
            Get
                Return "1x" & X4String
            End Get
        End Property
    End Class

    ''' <summary>
    ''' input register entity class
    ''' </summary>
    Public Class IRegEntity
        Inherits AbstractRegisterEntity
        Sub New()
            mAddress = 0
            mRegister = 0
        End Sub
        ''' <summary>
        ''' The initial value is typed Byte, so only 0 to 255 fits; the modMbRegister constructor
        ''' passes 0.
        ''' </summary>
        Public Sub New(ByVal addr As Integer, ByVal value As Byte)
            mAddress = addr
            mRegister = value
        End Sub
        Public ReadOnly Property StrAddress() As String
            Get
                Return "3x" & X4String
            End Get
        End Property
    End Class

    ''' <summary>
    ''' holding register entity class
    ''' </summary>
    Public Class HRegEntity
        Inherits AbstractRegisterEntity
        Sub New()
            mAddress = 0
            mRegister = 0
        End Sub
        Public Sub New(ByVal addr As Integer, ByVal value As Byte)
            mAddress = addr
            mRegister = value
        End Sub
        Public ReadOnly Property StrAddress() As String
            Get
                Return "4x" & X4String
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An entry is located by file number plus address.
    ''' </summary>
    Public Class ExMFEntity
        Inherits AbstractRegisterEntity
        Private mFileNo As UInt16
        Sub New()
            mFileNo = 0
            mAddress = 0
            mRegister = 0
        End Sub
        Public Sub New(ByVal fno As Integer, ByVal addr As Integer, ByVal value As Byte)
            mFileNo = fno
            mAddress = addr
            mRegister = value
        End Sub
        Public Property FileNo() As Integer
            Get
                Return mFileNo
            End Get
            Set(ByVal val As Integer)
                mFileNo = val
            End Set
        End Property
        Public ReadOnly Property StrAddress() As String
            Get
                ' Decimal file number, then hex address: file 2, address 10 gives 2#000A.
                Return CStr(mFileNo) & "#" & X4String
            End Get
        End Property
    End Class

End Class
