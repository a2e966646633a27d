' Wraps MG003DataAccess for the processing-month screen: it lists years for the month combo,
' updates the logon table, checks whether that table has rows, and bulk-deletes one processing
' period after the user confirms. The write methods run inside a BeginTran/Commit pair. On any
' exception they close the connection and rethrow, so callers see the failure rather than a status
' value.
Imports System.Windows.Forms
Imports Common

''' <summary>
''' MG003ビジネスロジッククラス
''' </summary>
Public Class MG003Business

    'DB関連
    Private dba As DBAccess
    Private util As Utils

#Region "コンストラクタ"
    Public Sub New()
        util = New Utils()
    End Sub
#End Region

    ''' <summary>
    ''' 処理年月コンボリスト作成時の年取得
    ''' </summary>
    Public Function GetShoriNenGetsuList() As DataTable

        dba = New DBAccess(accessDbPath)

        Dim dt As DataTable
        Using daclass As New MG003DataAccess(dba)
            dt = daclass.GetShoriNenGetsuList()
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' MG005のコンボ変更ロジック操作　ログオンテーブル更新
    ''' </summary>
    Public Sub UpdLogOnInfo(model As MG003Model)

        dba = New DBAccess(accessDbPath)
        Using daclass As New MG003DataAccess(dba)
            Try
                'トランザクション開始
                dba.BeginTran()

                daclass.UpdLogOnInfo(model)

                dba.Commit()
            Catch ex As Exception
                daclass.Dispose()
                dba.DisConnectDb()

                ' The bare Throw keeps the original exception and its stack; Commit was never
                ' reached.
                Throw
            End Try
        End Using

    End Sub

#Region "④-2 コンボ選択後削除処理実行"
    ''' <summary>
    ''' Comboチェック後all_delの起動
    ''' </summary>
    Public Sub ComboCheck_Del(ByVal model As MG003Model)
        ' The Yes/No prompt is filled with the model's year and month. Only a Yes answer deletes,
        ' and the completion message appears only if All_Del returns without throwing.
        If util.ShowPopupInfoMessageYesNo("MGC002", model.SyoriYear, model.SyoriMonth) Then
            All_Del(model)
            util.ShowPopupInfoMessage(util.GetMessage("MGI005"))
        End If
    End Sub

    ''' <summary>
    ''' 一括削除
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub All_Del(model As MG003Model)

        dba = New DBAccess(accessDbPath)

        Using daclass As New MG003DataAccess(dba)
            Try
                'トランザクション開始
                dba.BeginTran()

                daclass.All_Del(model)

                dba.Commit()
            Catch ex As Exception
                daclass.Dispose()
                dba.DisConnectDb()

                Throw
            End Try
        End Using
    End Sub
#End Region
#Region "①-1 ログオンテーブル存在チェック"
    ''' <summary>
    ''' ログオンテーブル存在チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Login_Exist() As Boolean

        dba = New DBAccess(accessDbPath)

        Dim dt As DataTable
        Using daclass As New MG003DataAccess(dba)
            dt = daclass.Login_Exist()
        End Using

        ' Any row at all counts as existing; an empty result gives False.
        If dt.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If

    End Function
#End Region
End Class
