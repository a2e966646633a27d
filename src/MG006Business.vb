' Serves the sales-staff maintenance screen. It lists staff and application-form creator records,
' loads one staff member, and registers, updates or deletes a staff member together with links to
' the creators chosen on screen. Every method builds a new DBAccess on accessDbPath and hands it
' to a short-lived MG006DataAccess. Registration and update hash the model's password with SHA-256
' and write the staff row and its link rows in one transaction. Every write closes the connection
' and rethrows on any exception.
Imports System.Windows.Forms
Imports Common


''' <summary>
''' MG006ビジネスロジッククラス
''' </summary>
Public Class MG006Business

    'DB関連
    Private dba As DBAccess
    Private util As Utils
#Region "コンストラクタ"
    Public Sub New()
        util = New Utils()
    End Sub
#End Region
    ''' <summary>
    ''' 営業担当者情報の存在チェック
    ''' </summary>
    ''' <param name="tantoCd">担当者コード</param>
    ''' <param name="mode">実行モード</param>
    ''' <returns>true:存在</returns>
    ''' <remarks></remarks>
    Public Function CheckExistData(tantoCd As String, mode As String) As Boolean

        Dim result As Boolean = False
        Dim checkDelFlg As Boolean = True

        ' Registration mode "TOUROKU" queries with checkDelFlg False; any other value keeps True.
        ' Equals is case-sensitive, so "touroku" counts as a non-registration mode.
        If mode.Equals("TOUROKU") Then
            checkDelFlg = False
        End If

        Dim dt As DataTable = GetTantoInfo(tantoCd, checkDelFlg)

        If dt.Rows.Count > 0 Then
            result = True
        End If

        Return result

    End Function

    ''' <summary>
    ''' ＭＧ006選択用の申込書作成者一覧を取得
    ''' </summary>
    Public Function GetMoushidesyaInfoList() As DataTable
        dba = New DBAccess(accessDbPath)

        Dim dt As DataTable = Nothing

        Using daclass As New MG006DataAccess(dba)
            dt = daclass.GetMoushidesyaInfoList()
        End Using

        ' The constant 'False' AS [MOU_SELECT] comes back as text; the check box column is given a
        ' Boolean column instead, since Mono's check box cell shows and toggles only Boolean values.
        dt.Columns.Remove("MOU_SELECT")
        dt.Columns.Add("MOU_SELECT", GetType(Boolean))

        ' A list with exactly one creator comes back pre-selected. With two or more, every row
        ' starts unchecked, and an empty table skips the loop.
        For Each dr As DataRow In dt.Rows
            If dt.Rows.Count = 1 Then
                dr.Item("MOU_SELECT") = True
            Else
                dr.Item("MOU_SELECT") = False
            End If
        Next
        Return dt
    End Function

    ''' <summary>
    ''' ＭＧ006用の営業担当者一覧を取得
    ''' </summary>
    Public Function GetTantoInfoList() As DataTable
        dba = New DBAccess(accessDbPath)

        Dim ds As DataSet
        Using daclass As New MG006DataAccess(dba)
            ds = daclass.GetTantoInfoList()
        End Using

        ' Only the first table of the returned DataSet is used, so the staff list must be the
        ' first table.
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' ＭＧ006用の営業担当者情報を取得
    ''' </summary>
    Public Function GetTantoInfo(tantoCd As String, Optional checkDelFlg As Boolean = True) As DataTable
        dba = New DBAccess(accessDbPath)

        Using daclass As New MG006DataAccess(dba)
            Return daclass.GetTantoInfo(tantoCd, checkDelFlg)
        End Using
    End Function

    ''' <summary>
    ''' ＭＧ006用の営業担当と属する申込書作成者一覧を取得
    ''' </summary>
    Public Function GetTantoMoushideInfoList(tantoCode As String) As DataTable
        dba = New DBAccess(accessDbPath)

        Using daclass As New MG006DataAccess(dba)
            Return daclass.GetTantoMoushideInfoList(tantoCode)
        End Using

    End Function

    ''' <summary>
    ''' 営業担当者情報を登録
    ''' </summary>
    Public Function InsTantoInfo(ByVal model As MG006Model) As Boolean
        Dim result As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG006DataAccess(dba)
            With daclass
                ' Password is overwritten with its hash before the transaction starts. The model
                ' keeps the hash even if registration fails, and a value that is already hashed
                ' would be hashed again.
                model.Password = Utils.GetSha256(model.Password)

                Try
                    dba.BeginTran()

                    '営業担当者情報を登録
                    Call .InsTantoInfo(model)

                    '営業担当と申込書作成者情報を登録
                    For Each moushidesya As String In model.SelectMoshidesya
                        ' Inserts one link row per selected creator code, after the staff row; an
                        ' empty SelectMoshidesya registers the staff member with no links.
                        Call daclass.InsTantoMoshideInfo(model, moushidesya)
                    Next

                    dba.Commit()
                    result = True
                Catch ex As Exception
                    .Dispose()
                    dba.DisConnectDb()
                    Throw
                End Try
            End With
        End Using

        Return result
    End Function

    ''' <summary>
    ''' 営業担当者情報を更新
    ''' </summary>
    Public Function UpdTantoInfo(ByVal model As MG006Model) As Boolean
        Dim result As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG006DataAccess(dba)
            With daclass
                ' Update hashes Password the same way, so the model must carry the plain-text
                ' password to be stored.
                model.Password = Utils.GetSha256(model.Password)

                Try
                    dba.BeginTran()

                    '営業担当者情報を更新
                    Call .UpdTantoInfo(model)

                    '営業担当と申込書作成者情報を更新
                    Call daclass.DelTantoMoushideInfo(model)
                    ' Links are replaced rather than merged. All existing links for the staff
                    ' member were deleted just above, then each current selection is inserted, all
                    ' within one transaction.
                    For Each moushidesya As String In model.SelectMoshidesya
                        Call daclass.InsTantoMoshideInfo(model, moushidesya)
                    Next

                    dba.Commit()
                    result = True
                Catch ex As Exception
                    .Dispose()
                    dba.DisConnectDb()
                    Throw
                End Try
            End With
        End Using

        Return result
    End Function

    ''' <summary>
    ''' 営業担当者と申込書作成者情報の削除
    ''' </summary>
    Public Function DelTantoInfo(ByVal model As MG006Model) As Boolean
        Dim result As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG006DataAccess(dba)
            With daclass
                Try
                    dba.BeginTran()

                    ' Link rows are deleted first, before the staff row they refer to, both inside
                    ' one transaction.
                    Call daclass.DelTantoMoushideInfo(model)
                    Call .DelTantoInfo(model)
                    dba.Commit()
                    result = True
                Catch ex As Exception
                    .Dispose()
                    dba.DisConnectDb()
                    Throw
                End Try
            End With
        End Using

        Return result
    End Function

    ''' <summary>
    ''' スーパーバイザーフラグ立っているレコード数を取得する
    ''' </summary>
    ''' <param name="model">MG006Bモデル</param>
    ''' <returns>件数</returns>
    ''' <remarks></remarks>
    Public Function GetSuperVisorCount(ByVal model As MG006Model, _
                                       Optional isModfy As Boolean = False) As Integer
        Dim dt As New DataTable

        dba = New DBAccess(accessDbPath)
        Using da As New MG006DataAccess(dba)
            dt = da.CountSupervisor(model, isModfy)
        End Using

        If dt.Rows.Count > 0 Then
            ' The first row's CNT column is parsed from its text, so a value of 2 returns 2. An
            ' empty result returns 0, and a non-numeric CNT makes Integer.Parse throw
            ' FormatException.
            Return Integer.Parse(dt.Rows(0).Item("CNT").ToString())
        End If

        Return 0
    End Function
End Class
