' Reads and writes company master records through MG005DataAccess, creating a new DBAccess on
' accessDbPath for every call. Both existence checks go through GetMoshidesya; they differ only in
' the delete-flag argument they pass and in which row count they treat as success. Inserts and
' updates each run inside one transaction. When an update changes the company code, the related
' tables are rewritten in that same transaction. Any exception closes the connection and is
' rethrown.
Imports System.Windows.Forms
Imports OfferSystem.Offer.DataAccess

''' <summary>
''' MG005ビジネスロジッククラス
''' </summary>
Public Class MG005Business

    Private dba As DBAccess
    Private util As Utils

#Region "コンストラクタ"
    Public Sub New()
        util = New Utils()
    End Sub
#End Region
    ''' <summary>
    ''' Always queries with checkDelFlg False and reports True when at least one row comes back.
    ''' </summary>
    Public Function CheckExistData(kaiCode As String, mode As String) As Boolean

        Dim result As Boolean = False
        Dim checkDelFlg As Boolean = False

        Dim dt As DataTable = GetMoshidesya(kaiCode, checkDelFlg)

        If dt.Rows.Count > 0 Then
            result = True
        End If

        Return result
    End Function
    ''' <summary>
    ''' 明細書の存在をチェック
    ''' </summary>
    ''' <param name="kaiCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckUpdate(kaiCode As String) As Boolean
        ' The opposite test: queries with checkDelFlg True and returns True only when nothing is
        ' found. For example, zero rows gives True and one row gives False.
        Dim result As Boolean = False
        Dim checkDelFlg As Boolean = True
        Dim dt As DataTable = GetMoshidesya(kaiCode, checkDelFlg)

        If dt.Rows.Count = 0 Then
            result = True
        End If

        Return result
    End Function
    ''' <summary>
    ''' 申込先会社一覧を取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetMoshidesyaList() As DataTable
        Dim dt As New DataTable()


        dba = New DBAccess(accessDbPath)

        Using daclass As New MG005DataAccess(dba)
            dt = daclass.GetMoshidesyaList()
        End Using
        Return dt

    End Function

    ''' <summary>
    ''' 申込先会社を取得
    ''' </summary>
    ''' <param name="kaiCode">会社コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMoshidesya(kaiCode As String, Optional checkDelFlg As Boolean = True) As DataTable

        dba = New DBAccess(accessDbPath)


        Using daclass As New MG005DataAccess(dba)
            ' Returning from inside Using still disposes the data-access object before the table
            ' reaches the caller.
            Return daclass.GetMoshidesya(kaiCode, checkDelFlg)
        End Using

    End Function

    ''' <summary>
    ''' 会社の登録
    ''' </summary>
    ''' <param name="model">MG005Model</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function InsMoshidesya(model As MG005Model) As Boolean
        Dim result As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG005DataAccess(dba)
            With daclass
                ' BeginTran sits outside the Try, so a failure to start the transaction propagates
                ' without passing through the DisConnectDb call in the Catch.
                dba.BeginTran()

                Try
                    Call .InsMoshidesya(model)
                    dba.Commit()
                    ' result becomes True only after Commit succeeds; failures leave through the
                    ' rethrow.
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
    ''' 会社の更新
    ''' </summary>
    ''' <param name="model">MG005Model</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function UpdMoshidesya(model As MG005Model) As Boolean
        Dim result As Boolean = False

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG005DataAccess(dba)
            With daclass
                dba.BeginTran()


                Try
                    Call .UpdMoshidesya(model)
                    ' When the edited kaicode differs from keyKaicode by ordinal comparison (e.g.
                    ' "A01" versus "a01"), the five related tables are updated after the master
                    ' row.
                    If Not model.kaicode.Equals(model.keyKaicode) Then '会社コード変更
                        Call .UpdTantoMoshide(model)
                        Call .UpdMoshidesyoUkeNo(model)
                        Call .UpdMoshidesyo(model)
                        Call .UpdSeibun(model)
                        Call .UpdYoto(model)
                    End If
                    ' Commit runs only after the master update and any code-change updates have
                    ' all succeeded; an exception in any of them skips it.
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
End Class
