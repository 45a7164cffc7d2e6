' Gives the program one shared SQLite connection to HNRManagementData.db beside the executable and
' reads localized screen text, constants, messages and tool models from it. The singleton is built
' when the class is first used, and its constructor opens the connection, so every query method
' runs against that open connection. The select methods pick a text column from the OEM flag and
' language code, bind their key values as parameters, and fill a new DataSet through a data
' adapter. InsertData runs a non-query statement, optionally inside its own transaction held in
' the shared Tran field.
Imports System.Data.SQLite

Public Class ModelDataBase

    ''' <summary>
    ''' When set, every localized query reads the OEM English column whatever language is passed,
    ''' and selectToolModel keeps only OEM models.
    ''' </summary>
    Private isOEM As Boolean
    Private isToggleType As clsHNR2KDataConstants.enmToggleType
    ''' <summary>
    ''' Write-only: callers set the flag, and only this class reads it.
    ''' </summary>
    Public WriteOnly Property setIsOEM As Boolean
        Set(value As Boolean)
            Me.isOEM = value
        End Set
    End Property
    Public WriteOnly Property setIsToggleType As clsHNR2KDataConstants.enmToggleType
        Set(value As clsHNR2KDataConstants.enmToggleType)
            Me.isToggleType = value
        End Set
    End Property


#Region "singleton"
    ''' <summary>
    ''' The shared field initializer runs the private constructor once, before first use. If opening
    ''' the database throws there, the type initializer fails and the class cannot be used for the
    ''' rest of the process.
    ''' </summary>
    Private Shared singleton As New ModelDataBase

    Public Shared Function GetInstance() As ModelDataBase
        Return ModelDataBase.singleton
    End Function

    Private Const MAX_POOL_SIZE As Integer = 50
    ''' <summary>
    ''' SQLite has no boolean type; these give the integer values used for false and true.
    ''' </summary>
    Public Shared SQLITE_FALSE_VALUE As Integer = 0
    Public Shared SQLITE_TRUE_VALUE As Integer = 1

    Private sConnect As String
    Private Connection As New System.Data.SQLite.SQLiteConnection
    ''' <summary>
    ''' Only one transaction is held at a time. BeginTran replaces this field, and CommitTran or
    ''' RollBackTran act on the latest one, so both require a prior BeginTran.
    ''' </summary>
    Private Tran As System.Data.SQLite.SQLiteTransaction

    Private Sub New()

        ' The database path is fixed relative to the executable's folder.
        sConnect = "Version=3;Data Source=" + System.Windows.Forms.Application.StartupPath + "\HNRManagementData.db;New=False;Compress=True;"

        'Connectionを張っておくだけ
        OpenDb()

    End Sub

    Public Sub BeginTran()
        Tran = Connection.BeginTransaction
    End Sub
    Public Sub CommitTran()
        Tran.Commit()
    End Sub
    Public Sub RollBackTran()
        Tran.Rollback()
    End Sub

    ''' <summary>
    ''' Select作業を実施
    ''' </summary>
    ''' <param name="sSql"></param>
    ''' <param name="ds"></param>
    ''' <remarks></remarks>
    Public Sub OpSelData(ByVal sSql As String, ByRef ds As DataSet)

        Dim da As SQLiteDataAdapter

        ' Fill runs on the already-open connection, which the adapter leaves open, and adds the
        ' result as a table in ds.
        da = New SQLiteDataAdapter(sSql, Connection)
        da.Fill(ds)

        da.Dispose()

    End Sub

    ''' <summary>
    ''' パラメータ付きでSelect作業を実施
    ''' </summary>
    Private Sub OpSelDataParam(ByVal sSql As String, ByRef ds As DataSet, ByVal ParamArray prms() As SQLiteParameter)

        Dim da As SQLiteDataAdapter

        da = New SQLiteDataAdapter(sSql, Connection)
        ' Parameters are bound by name, so key values go in as values rather than as SQL text.
        da.SelectCommand.Parameters.AddRange(prms)
        da.Fill(ds)

        da.Dispose()

    End Sub

    Public Sub OpenDb()
        ' SetPassword is called before Open so the key applies when the file is opened.
        Connection.ConnectionString = sConnect
        Connection.SetPassword("DB_PASSWORD_PLACEHOLDER")
        Connection.Open()
    End Sub

    Public Function InsertData(ByVal sSql As String, Optional ByVal bTranFlg As Boolean = False) As Boolean
        'Connectionを作成して SQL文を設定
        Dim cmd As SQLiteCommand
        Dim ret As Boolean

        ' The statement can be any non-query SQL, not only an insert.
        cmd = Connection.CreateCommand
        cmd.CommandText = sSql

        Try
            ' Without bTranFlg the statement runs with no explicit transaction here. With it, the
            ' statement is committed on success and rolled back on any exception.
            If bTranFlg = True Then
                BeginTran()
            End If
            cmd.ExecuteNonQuery()
            If bTranFlg = True Then
                Tran.Commit()
            End If
            ret = True
        Catch
            If bTranFlg = True Then
                Tran.Rollback()
            End If
            ret = False
        Finally
            cmd.Dispose()
        End Try

        Return ret

    End Function

    Public Sub DisposeConnect()
        ' The singleton keeps this disposed connection, and the class creates no replacement.
        Connection.Dispose()
    End Sub


#End Region

#Region "select"

    ''' <summary>
    ''' 各フォーム名からデータを取得
    ''' </summary>
    ''' <param name="FrmName"></param>
    ''' <param name="lang"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectFormComponentName(ByVal FrmName As String, lang As String) As DataSet
        Dim ds As DataSet = New DataSet
        Dim colName As String = "control, "

        ' The language code picks the text column: isOEM wins over any code, and an unknown code
        ' falls back to NameUs. The trailing space keeps the column name apart from " FROM".
        If isOEM Then
            colName &= "NameUsOEM "
        ElseIf lang = "JP_" Then
            colName &= "NameJp "
        ElseIf lang = "US_" Then
            colName &= "NameUs "
        ElseIf lang = "CN_" Then
            colName &= "NameCn "
        Else
            colName &= "NameUs "
        End If

        '各フォーム名
        Dim selSql As String = "SELECT " + colName + " FROM ControlDataForms " + vbCrLf
        selSql = selSql + "WHERE Form = @Form;"

        ' A Nothing form name is bound as an empty string.
        OpSelDataParam(selSql, ds, New SQLiteParameter("@Form", If(FrmName, "")))

        Return ds

    End Function

    ''' <summary>
    ''' 定数データの取得
    ''' </summary>
    ''' <param name="ControlName"></param>
    ''' <param name="Lang"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectConstantData(ByVal ControlName As String, Lang As String) As DataSet
        Dim ds As DataSet = New DataSet

        '言語ごとに使うfieldを設定
        Dim fldName As String = ""
        ' fldName starts empty, so the CN_ append gives "DataCn ", matching the other branches.
        ' The trailing space separates the column from the "From" that follows.
        If isOEM Then
            fldName = "DataUsOEM "
        ElseIf Lang = "JP_" Then
            fldName = "DataJp "
        ElseIf Lang = "US_" Then
            fldName = "DataUs "
        ElseIf Lang = "CN_" Then
            fldName &= "DataCn "
        Else
            fldName = "DataUs "
        End If

        'SQL文を作る
        Dim selSql As String
        selSql = "SELECT " &
                  fldName &
                  "From ConstantData " &
                  "WHERE Control = @Control " &
        "ORDER BY No;"

        OpSelDataParam(selSql, ds, New SQLiteParameter("@Control", If(ControlName, "")))

        Return ds

    End Function

    ''' <summary>
    ''' Returns No, the localized text and Data1 to Data6 for one control, ordered by No.
    ''' </summary>
    Public Function selectConstantDataPlusOtherData(ByVal ControlName As String, Lang As String) As DataSet
        Dim ds As DataSet = New DataSet


        '言語ごとに使うfieldを設定
        Dim fldName As String = "No, "
        If isOEM Then
            fldName &= "DataUsOEM"
        ElseIf Lang = "JP_" Then
            fldName &= "DataJp"
        ElseIf Lang = "US_" Then
            fldName &= "DataUs"
        ElseIf Lang = "CN_" Then
            fldName &= "DataCn"
        Else
            fldName &= "DataUs"
        End If
        fldName &= ", Data1, Data2, Data3, Data4, Data5, Data6 "

        'SQL文を作る
        Dim selSql As String
        selSql = "SELECT " &
                  fldName &
                  "From ConstantData " &
                  "WHERE Control = @Control " &
        "ORDER BY No;"

        OpSelDataParam(selSql, ds, New SQLiteParameter("@Control", If(ControlName, "")))

        Return ds

    End Function

    Public Function selectConstantDataListData(ByVal ControlName As String, Lang As String, Optional ByVal sFilter As String = "") As DataSet
        Dim ds As DataSet = New DataSet


        '言語ごとに使うfieldを設定
        Dim fldName As String = "No, "
        ' Each language pairs its text with a different value column: OEM uses Data3, JP_ uses
        ' Data1, and US_, CN_ and any other code use Data2. The two are exposed as DataLang and
        ' Value.
        If isOEM Then
            fldName &= " DataUsOEM AS DataLang, Data3 AS Value "
        ElseIf Lang = "JP_" Then
            fldName &= " DataJp AS DataLang, Data1 AS Value "
        ElseIf Lang = "US_" Then
            fldName &= " DataUs AS DataLang, Data2 AS Value "
        ElseIf Lang = "CN_" Then
            fldName &= " DataCn AS DataLang, Data2 AS Value "
        Else
            fldName &= " DataUs AS DataLang, Data2 AS Value "
        End If


        'SQL文を作る
        Dim selSql As String
        ' sFilter is pasted as raw SQL after the Control condition, so a nonempty filter must
        ' begin with a connective such as AND; the default empty string adds nothing.
        selSql = "SELECT " &
                  fldName &
                  "From ConstantData  " &
                  "WHERE Control = @Control " & sFilter & " " &
        "ORDER BY No;"

        OpSelDataParam(selSql, ds, New SQLiteParameter("@Control", If(ControlName, "")))

        Return ds

    End Function


    ''' <summary>
    ''' トルクレンチの機種データを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>OEM用のトルクレンチ以外は取得しない</remarks>    
    Public Function selectToolModel() As DataSet
        Dim ds As DataSet = New DataSet
        Dim strWhere As String = ""

        ' Example: with isOEM set the condition reads "OEM = '1' AND (UsedByNormal = '1' OR ...)";
        ' otherwise only the UsedBy part remains.
        If isOEM Then
            strWhere &= "OEM = '1' AND "
        End If

        strWhere &= "(UsedByNormal = '1' OR UsedByLite = '1' OR UsedByCordless = '1') "

        'SQL文を作る
        Dim selSql As String
        selSql = "SELECT Model, Type, GearRatio, ExtRatio, RateTRQ, MotorSpeed, DecGearRatio, PulseProhibition, VerFrom, VerTo, PulseTool, PulseOnly, OEM, isZigbee, UsedByNormal, ValidVerNormal, UsedByLite, ValidVerLite, UsedByCordless, ValidVerCordless, IsHighSpeed " &
                 "FROM ToolModel " &
                 "WHERE " & strWhere &
                 "ORDER BY No;"

        ' No values are bound, so the plain select helper is used.
        OpSelData(selSql, ds)
        Return ds
    End Function



    ''' <summary>
    ''' NG対象データテーブルの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectNGTable(ByVal FieldName As String) As DataSet
        Dim ds As DataSet = New DataSet

        Dim selSql As String
        ' Rows come back in the table's No order.
        selSql = "SELECT Address, Name FROM NGTable WHERE FieldName = @FieldName ORDER BY No;"

        OpSelDataParam(selSql, ds, New SQLiteParameter("@FieldName", If(FieldName, "")))

        Return ds

    End Function


    ''' <summary>
    ''' TAB切り替えに必要なデータを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectTabSetting() As DataSet
        Dim ds As DataSet = New DataSet
        Dim selSql As String
        selSql = "SELECT ForeColorR, ForeColorG, ForeColorB, BackColorR,BackColorG,BackColorB, Icon FROM TabSetting ORDER BY No;"
        OpSelData(selSql, ds)
        Return ds
    End Function


    ''' <summary>
    ''' リザルトアサイン済みデータのNameWidthBitPosデータ取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectFasteningResultAssign() As DataSet
        Dim ds As DataSet = New DataSet
        Dim selSql As String
        selSql = "SELECT Name, Width, BitPos FROM FasteningResultAssign ORDER BY No;"
        OpSelData(selSql, ds)

        Return ds
    End Function


    ''' <summary>
    ''' メッセージデータをIDとセットで取得
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <param name="Lang"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectMsgData(ByVal FieldName As String, Lang As String) As DataSet
        Dim ds As DataSet = New DataSet

        '言語ごとに使うfieldを設定
        Dim fldName As String = "No, "
        If isOEM Then
            fldName = fldName & "DataUsOEM "
        ElseIf Lang = "JP_" Then
            fldName = fldName & "DataJp "
        ElseIf Lang = "US_" Then
            fldName = fldName & "DataUs "
        ElseIf Lang = "CN_" Then
            fldName = fldName & "DataCn "
        Else
            fldName = fldName & "DataUs "
        End If

        Dim selSql As String
        ' The language choice matches the other localized selects, and No is returned beside the
        ' text so each message keeps its ID.
        selSql = "SELECT " & fldName & "FROM MsgData WHERE FieldName = @FieldName ORDER BY No;"
        OpSelDataParam(selSql, ds, New SQLiteParameter("@FieldName", If(FieldName, "")))

        Return ds
    End Function


    ''' <summary>
    ''' 検定ダイアログの内容を取得
    ''' </summary>
    ''' <param name="Form"></param>
    ''' <param name="no"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function selectVerifyData(ByVal Form As String, ByVal no As String, Lang As String) As DataSet
        Dim ds As DataSet = New DataSet

        '言語ごとに使うfieldを設定
        Dim fldName As String = ""
        If isOEM Then
            fldName = "DataUsOEM "
        ElseIf Lang = "JP_" Then
            fldName = "DataJp "
        ElseIf Lang = "US_" Then
            fldName = "DataUs "
        ElseIf Lang = "CN_" Then
            fldName = "DataCn "
        Else
            fldName = "DataUs "
        End If

        '各フォーム名
        Dim selSql As String
        ' Both keys are bound as strings, and a Nothing value is bound as an empty string.
        selSql = "SELECT " & fldName & "FROM VerifyData WHERE Form = @Form AND No = @No ;"
        OpSelDataParam(selSql, ds, New SQLiteParameter("@Form", If(Form, "")), New SQLiteParameter("@No", If(no, "")))

        Return ds
    End Function


#End Region


#Region "定数"

    ''' <summary>H2000含むMDFテーブルの列</summary>
    Public Enum H2000MDFTbl
        ''' <summary>
        ''' Members count from 0 in declared order, so reordering or inserting one shifts every
        ''' later value.
        ''' </summary>
        Form
        Control
        NameJp
        NameUs
        NameEtc
    End Enum

    ''' <summary>
    ''' HnrMan MDFテーブルのRowVersionテーブルの列
    ''' </summary>
    Public Enum enmTreeViewTbl
        CtrName             '0:コントロール名称'
        Node1               '1:ノード1'
        Node2               '2:ノード2'
        Node3               '3:ノード3'
        Node4               '4:ノード4'
        Ver_From            '5:バージョンFrom'
        Ver_To              '6:バージョンTo'
        EnabelFld           '7:有効チェック'
        Icon                '8:アイコン全体の位置'
        NameJp              '9:名称日本語'
        NameUs              '10:名称英語'
        NameEtc             '11:名称その他'
        ExecuteForm         '12:実行フォーム名'
        Authority           '13:権限'
    End Enum


#End Region

End Class
