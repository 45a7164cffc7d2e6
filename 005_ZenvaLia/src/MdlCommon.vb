' Shared helpers for the forms. It rounds integer division, reads and writes INI values through
' the Win32 profile-string calls, and converts text to and from dash-separated UTF-8 hex. It loads
' constant and message rows for the current gLang from the ModelDataBase singleton. The message
' rows loaded by gBaseMsgNoRead are what gMsgOut reads, so that load must come first. Form
' placement is kept in objFrmPosSize and written to FrmSize.dat on close, and log output passes
' through the ModelProcess_Log singleton only while ModeOutPutLog is on.
Imports System.IO
Imports System.Threading

Module MdlCommon

    ''' <summary>
    ''' One entry per form name holding its window state, position, size and multi-form index. It
    ''' stays Nothing until the first gFrmPosSize call fills it, and the whole array is what gets
    ''' written to FrmSize.dat.
    ''' </summary>
    Private objFrmPosSize() As clsFrmPosSize

#Region "Rounded down :  ROUND(7/2=3.5)=4"
    ''' <summary>
    ''' Rounds the quotient half up by comparing the remainder with half the divisor, after bumping
    ''' an odd divisor to the next even number. 7/2 gives 3 rem 1, and 1 &gt;= 1 makes 4. 7/3 gives
    ''' 2 rem 1, the divisor becomes 4, and 1 &lt; 2 keeps 2. 8/3 gives 2 rem 2, and 2 &gt;= 2 makes
    ''' 3. A zero divisor returns -1.
    ''' </summary>
    Public Function rdiv(ByVal dividend As Long, ByVal divisor As Long) As Long
        Dim [rem] As Long
        Dim rv As Long

        If divisor <> 0 Then
            rv = dividend \ divisor
            [rem] = dividend Mod divisor
            If (divisor And 1) <> 0 Then divisor += 1
            If [rem] >= divisor / 2 Then
                rv += 1
            End If
        Else
            rv = -1
        End If

        Return rv

    End Function
#End Region
#Region "Ini file write/read"
    'ファイル読み込み
    Public Function ReadIniString(ByVal sSection As String, ByVal sKey As String, _
                               ByVal sDef As String, ByVal sFileName As String) As String

        ' The 4096 capacity is passed as the buffer size, so a longer INI value comes back cut to
        ' fit. A missing key yields sDef.
        Dim sBuf As New System.Text.StringBuilder
        'バッファ用の領域を確保する
        sBuf.Capacity = 4096

        'iniファイルから文字列の取得
        Dim Ret = GetPrivateProfileString(sSection, sKey, sDef, sBuf, sBuf.Capacity, sFileName)
        Return sBuf.ToString()
    End Function
    'ファイル書き出し
    Public Sub WriteIniString(ByVal sSection As String, ByVal sKey As String, _
                                ByVal sBuf As String, ByVal sFileName As String)
        WritePrivateProfileString(sSection, sKey, sBuf, sFileName)
    End Sub
#End Region

#Region "conv String to Utf8 ,XtoX"

    ''' <summary>
    ''' BitConverter writes each UTF-8 byte as two uppercase hex digits joined by dashes, so "AB"
    ''' becomes "41-42". Multi-byte characters produce several pairs.
    ''' </summary>
    Public Function convUTF8_Hex(ByVal data As String) As String

        Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(data)
        Dim hexData As String = BitConverter.ToString(byteData)
        Return hexData

    End Function
    ''' <summary>
    ''' Reverses convUTF8_Hex by splitting on dashes and parsing each part as base-16, so "41-42"
    ''' gives "AB". Any part that is not valid hex makes Convert.ToByte throw.
    ''' </summary>
    Public Function convHex_UTF8(ByVal data As String) As String
        If data.Length = 0 Then Return ""
        Dim hexValues As String() = data.Split("-"c)
        Dim byteData As Byte() = New Byte(hexValues.Length - 1) {}
        For i As Integer = 0 To hexValues.Length - 1
            byteData(i) = Convert.ToByte(hexValues(i), 16)
        Next
        Dim utf8data As String = System.Text.Encoding.UTF8.GetString(byteData)
        Return utf8data
    End Function
#End Region

#Region "DB Data Read array Data"
    ''' <summary>
    ''' Takes only the first column of every row in table 0. No rows gives an empty String array,
    ''' not Nothing.
    ''' </summary>
    Public Function ConstandDataReadDB(ByVal iComponent As String) As String()
        Dim _db As ModelDataBase = ModelDataBase.GetInstance()
        Dim Ds As System.Data.DataSet
        Ds = _db.selectConstantData(iComponent, gLang)
        Dim acList As New ArrayList
        If Ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To Ds.Tables(0).Rows.Count - 1
                acList.Add(Ds.Tables(0).Rows(i)(0).ToString())
            Next

        End If
        Return acList.ToArray(GetType(String))
    End Function

    'Table Data Array Add
    Public Function ConstandDataReadDBPlusOtherData(ByVal iComponent As String) As ArrayList
        Dim _db As ModelDataBase = ModelDataBase.GetInstance()
        Dim Ds As System.Data.DataSet
        Dim x() As String
        Ds = _db.selectConstantDataPlusOtherData(iComponent, gLang)
        Dim acList As New ArrayList
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer, j As Integer
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                ' ReDim allocates a fresh eight-element array for each row, so every list entry is
                ' its own array. The row must therefore have at least eight columns.
                ReDim x(7)
                For j = 0 To x.Length - 1
                    x(j) = Ds.Tables(0).Rows(i)(j).ToString()
                Next
                acList.Add(x)
            Next

        End If
        Return acList
    End Function
    Public Function ConstantDataReadDBComboData(ByVal iComponent As String) As ArrayList
        Dim _db As ModelDataBase = ModelDataBase.GetInstance()
        Dim Ds As System.Data.DataSet
        Dim x() As String
        Ds = _db.selectConstantDataListData(iComponent, gLang, "")
        Dim acList As New ArrayList
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer, j As Integer
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                ' Each combo entry is a new three-element array filled from the row's first three
                ' columns.
                ReDim x(2)
                For j = 0 To x.Length - 1
                    x(j) = Ds.Tables(0).Rows(i)(j).ToString()
                Next
                acList.Add(x)
            Next
        End If
        Return acList
    End Function
#End Region
    '-----------------------------------------------------------
    ' read MsgBoxData and CommonMsgData
    '-----------------------------------------------------------
#Region "read MsgBoxData and CommonMsgData"
    ''' <summary>
    ''' Fills gMsgBoxData and gCommonMsgData from column 1 of each row. When a query returns no
    ''' rows, that array keeps its previous contents. DirectCast requires the column to hold a
    ''' String, so a null value throws.
    ''' </summary>
    Public Sub gBaseMsgNoRead()
        Dim _db As ModelDataBase = ModelDataBase.GetInstance()
        Dim Ds As System.Data.DataSet
        Dim i, j As Integer
        Dim cnt As Integer

        Ds = _db.selectMsgData("MsgBoxData", gLang)
        If Ds.Tables(0).Rows.Count > 0 Then
            cnt = Ds.Tables(0).Rows.Count
            ReDim gMsgBoxData(cnt - 1)
            For i = 0 To cnt - 1
                gMsgBoxData(i) = DirectCast(Ds.Tables(0).Rows(i)(1), String)
            Next
        End If
        Ds = _db.selectMsgData("CommonMsgData", gLang)
        If Ds.Tables(0).Rows.Count > 0 Then
            cnt = Ds.Tables(0).Rows.Count
            ReDim gCommonMsgData(cnt - 1)
            For j = 0 To cnt - 1
                gCommonMsgData(j) = DirectCast(Ds.Tables(0).Rows(j)(1), String)
            Next
        End If
    End Sub
#End Region
    '-----------------------------------------------------------
    ' comma standard Text conv
    '-----------------------------------------------------------
#Region "gCommmaText"
    ''' <summary>
    ''' With sw = 0 it splits msg1 on commas into msg2 starting at offset, keeping at most cnt
    ''' fields. Any other sw joins cnt entries back into msg1. For "10,20,30" with cnt 3, the fields
    ''' fill slots 0 to 2 and cnt stays 3. With cnt 2, the loop stops at the second comma and "30"
    ''' is dropped.
    ''' </summary>
    Public Sub gCommmaText(ByRef msg1 As String, ByVal msg2() As String, ByVal sw As Integer, ByRef cnt As Integer, Optional ByVal offset As Integer = 0)
        Dim i, j As Integer
        Dim tmp1 As String

        If (sw = 0) Then
            i = 0
            tmp1 = ""
            ' counter max
            Try
                ' Blanks the target slots first. An out-of-range index from a short msg2 is
                ' swallowed so the split still runs.
                For j = 0 To cnt - 1
                    msg2(j + offset) = ""
                Next
            Catch ex As Exception
            End Try

            For j = 0 To msg1.Length - 1
                If (msg1.Substring(j, 1) = ",") Then
                    msg2(i + offset) = tmp1
                    tmp1 = ""
                    i = i + 1
                    If (i = cnt) Then
                        Exit For
                    End If
                Else
                    tmp1 = tmp1 & msg1.Substring(j, 1)
                End If
            Next j

            ' A non-empty trailing field sets cnt to the number of fields seen. An empty tail, as
            ' in "10,20,", leaves cnt as given unless more fields were found.
            If (tmp1 <> "") Then
                If (i < cnt) Then
                    msg2(i + offset) = tmp1
                    tmp1 = ""
                End If
                i = i + 1
                cnt = i
            Else
                If (cnt < i) Then
                    cnt = i
                End If
            End If
        Else
            ' comma join
            tmp1 = ""
            ' Every entry gets a trailing comma, and the last one is cut off below. A cnt of 0
            ' gives "".
            For j = 0 To cnt - 1
                tmp1 = tmp1 & msg2(j + offset) & ","
            Next j
            If (tmp1 <> "") Then
                tmp1 = tmp1.Substring(0, tmp1.Length - 1)
            End If
            msg1 = tmp1
        End If

    End Sub
#End Region
    '-----------------------------------------------------------
    ' Form Position and Size
    '-----------------------------------------------------------
#Region "gFrmPosSize"
    ''' <summary>
    ''' gFrmPosSize
    ''' </summary>
    ''' <param name="Frm"></param>
    ''' <param name="OCsw">0Form_Open、1:Form_Close</param>
    ''' <param name="SizeSw">0:Size available 、other:Size not available</param>
    ''' <param name="MultiFormIdx">Form_MultipleForm index No,default=-1</param>
    ''' <remarks>gFrmPosSize(Form?, 0, 0, 0)</remarks>
    Public Sub gFrmPosSize(ByVal Frm As Form, ByVal OCsw As Integer, ByVal SizeSw As Integer, Optional ByVal MultiFormIdx As Integer = -1)
        ' The first call passes True, so an existing FrmSize.dat is deleted and the table starts
        ' with a single blank entry.
        If (objFrmPosSize Is Nothing) Then
            InitObjFormPosSize(True)
        End If
        Dim SaveFile As String
        Dim FrmNo As Integer = -1

        For i As Integer = 0 To objFrmPosSize.Length - 1
            ' A form either matches its own entry or claims the first unnamed slot. When neither
            ' is found, the array grows by one below.
            If (objFrmPosSize(i).Name = Frm.Name) OrElse (objFrmPosSize(i).Name = "") Then
                FrmNo = i
                objFrmPosSize(FrmNo).Name = Frm.Name
                Exit For
            End If
        Next

        If (FrmNo = -1) Then
            ReDim Preserve objFrmPosSize(objFrmPosSize.Length)
            FrmNo = objFrmPosSize.Length - 1
            objFrmPosSize(FrmNo) = New clsFrmPosSize(Frm.Name, Frm.Width, Frm.Height)
        End If

        If (OCsw = 0) Then
            Frm.WindowState = objFrmPosSize(FrmNo).WindowState
            ' MultiFormIdx is ByVal, so the stored index only reaches this local copy.
            MultiFormIdx = objFrmPosSize(FrmNo).MultiFormIdx
            Frm.Left = objFrmPosSize(FrmNo).Xpos
            Frm.Top = objFrmPosSize(FrmNo).Ypos
            ' Only SizeSw = 1 skips the size restore. A stored width or height of 0 is treated as
            ' unset and left alone.
            If (SizeSw <> 1) Then
                If (0 <> objFrmPosSize(FrmNo).Width) Then Frm.Width = objFrmPosSize(FrmNo).Width
                If (0 <> objFrmPosSize(FrmNo).Height) Then Frm.Height = objFrmPosSize(FrmNo).Height
            End If
        Else
            objFrmPosSize(FrmNo).WindowState = Frm.WindowState
            objFrmPosSize(FrmNo).MultiFormIdx = MultiFormIdx
            objFrmPosSize(FrmNo).Xpos = Frm.Left
            objFrmPosSize(FrmNo).Ypos = Frm.Top
            objFrmPosSize(FrmNo).Width = Frm.Width
            objFrmPosSize(FrmNo).Height = Frm.Height
            ' On close, the whole table is saved, not just this form's entry.
            SaveFile = GetBRIRITECSystemPath("\Settings") & "\\FrmSize.dat"
            SaveToBinaryFile(objFrmPosSize, SaveFile)
        End If
    End Sub
#End Region

    Public Sub InitObjFormPosSize(Optional ByVal isDeleteFile As Boolean = False)
        Dim SaveFile As String = GetBRIRITECSystemPath("\Settings") & "\\FrmSize.dat"
        If isDeleteFile Then File.Delete(SaveFile)
        If (Not File.Exists(SaveFile)) Then
            ' Close releases the handle that Create opens, so the file can be written later.
            File.Create(SaveFile).Close()
            ReDim objFrmPosSize(0)
            For i As Integer = 0 To objFrmPosSize.Length - 1
                objFrmPosSize(i) = New clsFrmPosSize()
            Next
        Else
            objFrmPosSize = DirectCast(LoadFromBinaryFile(SaveFile), clsFrmPosSize())
        End If
    End Sub

#Region "MsgOut"
    Public Function gMsgOut(ByVal MsgNo As Integer, Optional ByVal str As String = "") As Integer

        Dim Style As Integer
        Dim MsgStyle As Integer
        Dim rtMsg As Integer
        Dim msgArray() As String

        Style = 9
        ' A message row is read as comma-separated fields: field 2 selects the button set and
        ' icon, field 3 is the caption, and field 4 is the text. The array is padded to five
        ' entries so field 4 always exists.
        msgArray = gMsgBoxData(MsgNo).Split(",")
        If (msgArray.GetLength(0) < 5) Then
            ReDim Preserve msgArray(4)
            msgArray(4) = ""
        End If
        If (Val(msgArray(2)) = 1) Then ' select OK/Cancel
            MsgStyle = 4
        ElseIf (Val(msgArray(2)) = 2) Then ' message
            MsgStyle = 0
        ElseIf (Val(msgArray(2)) = 3) Then ' select
            MsgStyle = 3
        Else
            MsgStyle = 4
        End If
        If (Val(msgArray(2)) = 1) Then ' OK/Cancel
            Style = MsgBoxStyle.Exclamation
        ElseIf (Val(msgArray(2)) = 2) Then ' message
            Style = MsgBoxStyle.Information
        Else
            Style = MsgBoxStyle.Information
        End If

        If str <> "" Then
            msgArray(4) = str
        End If
        ' One leading double quote is dropped, so "\"Hello" shows as "Hello".
        If msgArray(4).StartsWith("""") = True And msgArray(4).Length > 1 Then
            msgArray(4) = msgArray(4).Substring(1, msgArray(4).Length - 1)
        End If
        ' The literal word vbCrLf inside the stored text becomes a real line break.
        msgArray(4) = msgArray(4).Replace("vbCrLf", vbCrLf)

        rtMsg = MsgBox(msgArray(4), MsgStyle + Style, msgArray(3))

        Return rtMsg
    End Function
#End Region

    '-----------------------------------------------------------
    ' Get Node From Position in Node
    '-----------------------------------------------------------
#Region "Get Node From Position"
    ''' <summary>
    ''' The first index selects from the given collection and each later index descends one level,
    ''' so (2, 0, 1) returns Nodes(2).Nodes(0).Nodes(1). An empty or out-of-range index throws.
    ''' </summary>
    Public Function GetNodeFromPosition(ByVal Nodes As TreeNodeCollection, ByVal ParamArray Indexes() As Integer) As TreeNode
        Dim aNode As TreeNode

        ' Tratar o primeiro indice como um especial, afinal, ele é uma
        ' coleção, e não um nó !!!
        aNode = Nodes(Indexes(0))
        For i As Integer = 1 To Indexes.Length - 1
            aNode = aNode.Nodes(Indexes(i))
        Next

        Return aNode
    End Function
#End Region

    '-----------------------------------------------------------
    ' Get Root Node Index
    '-----------------------------------------------------------
#Region "Get Root Node Index"
    ''' <summary>
    ''' Walks up through Parent until it reaches a top-level node and returns that node's position
    ''' among the root nodes. The loop only ends through that Return.
    ''' </summary>
    Public Function GetRootNodeIdx(ByVal Node As TreeNode) As Integer
        Dim ParentNode As TreeNode

        ParentNode = Node
        While (1)
            If (ParentNode.Parent Is Nothing) Then
                Return ParentNode.Index
            End If
            ParentNode = ParentNode.Parent
        End While
    End Function
#End Region

    '-----------------------------------------------------------
    ' Get Color
    '-----------------------------------------------------------
#Region "Get Color"
    Public Function GetColor(ByVal rgb As String) As Color
        Dim rP1 As Integer
        Dim rP2 As Integer
        Dim rP3 As Integer
        Dim rColor As Color
        Dim rdata(3) As String

        ' rdata has four slots, and UBound(rdata) = 3 limits the split to three fields.
        ' "255,128,0" gives red 255, green 128 and blue 0.
        gCommmaText(rgb, rdata, 0, UBound(rdata))
        rP1 = Val(rdata(0))
        rP2 = Val(rdata(1))
        rP3 = Val(rdata(2))

        ' Missing fields come out as 0 through Val. FromArgb throws when a part falls outside 0 to
        ' 255.
        rColor = Color.FromArgb(rP1, rP2, rP3)

        Return rColor
    End Function
#End Region

#Region "TextToDouble"
    ''' <summary>
    ''' Replaces d with one element per comma field. Val stops at the first character it cannot
    ''' read, so "1.5,2,abc" gives 1.5, 2 and 0.
    ''' </summary>
    Public Sub TextToDouble(ByVal str As String, ByRef d() As Double)
        Dim tmp() As String = str.Split(",")
        ReDim d(UBound(tmp))

        For i As Integer = 0 To UBound(tmp)
            d(i) = Val(tmp(i))
        Next
    End Sub
#End Region

#Region "erase File"
    Public Function eraseFile(ByVal fnm As String) As Boolean
        If fnm Is Nothing OrElse fnm.Length = 0 Then Return False
        Dim rr As Boolean

        Dim fl As New System.IO.FileInfo(fnm)
        If Not fl.Exists Then
            rr = False
        Else
            ' The start tick is taken so delete attempts can repeat every 100 ms until about two
            ' seconds have passed.
            Dim st As Integer = My.Computer.Clock.TickCount
            Dim tmp As Integer

            While True
                Try
                    File.Delete(fnm)
                Catch ex As Exception
                    Thread.Sleep(100)
                    ' Elapsed milliseconds since the first attempt, masked to 32 bits before
                    ' conversion.
                    tmp = CInt((CLng(My.Computer.Clock.TickCount) - st) And &HFFFFFFFFL)
                    If tmp > 2000 Then
                        Exit While
                    End If
                    Continue While
                End Try
                Exit While
            End While
            ' Returns False for an empty name, a missing file, or a file that is still present
            ' once the loop ends.
            rr = Not File.Exists(fnm)
        End If

        Return rr
    End Function
#End Region
#Region "OutPutLog"
    ''' <summary>
    ''' Builds one line as timestamp, tab, [module --&gt; function], tab, text and CRLF. When
    ''' ModeOutPutLog is off, nothing is written.
    ''' </summary>
    Public Sub gOutPutLog(ByVal ModuleNm As String, ByVal FunctionNm As String, ByVal OutPutStr As String)
        Dim ModelFunction As Models.ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        If Not ModelFunction.ModeOutPutLog Then Exit Sub

        Dim ModelProcess_Log As Models.ModelProcess_Log = Models.ModelProcess_Log.GetInstance()
        OutPutStr = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss fff") & vbTab & _
            "[" & ModuleNm & " --> " & FunctionNm & "]" & vbTab & _
            OutPutStr & vbCrLf

        ModelProcess_Log.WriteLog(OutPutStr)
    End Sub

    ''' <summary>
    ''' Writes a caller-built buffer as is and then clears it through ByRef, so the caller can keep
    ''' appending. When logging is off or the buffer is empty, it is left untouched.
    ''' </summary>
    Public Sub gOutPutLog(ByRef OutPutStr As String)
        Dim ModelFunction As Models.ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        If Not ModelFunction.ModeOutPutLog Then Exit Sub

        If String.IsNullOrEmpty(OutPutStr) Then Exit Sub

        Dim ModelProcess_Log As Models.ModelProcess_Log = Models.ModelProcess_Log.GetInstance()
        ModelProcess_Log.WriteLog(OutPutStr)

        OutPutStr = ""
    End Sub
#End Region
End Module
