' Shows print options for a list of request numbers and builds a report file from them, then opens
' that file. Callers set Kind, KaiCode, Nengetsu and Moshidenos before the form loads, because the
' load and print steps read them. Each button and the load event hand their Proc_ method to
' DoProc. Printing checks the numbers through MG020Business first, then picks a report builder by
' request kind.
Imports System.Data.SqlClient
Imports Common

Public Class MG020

    Private businessMG020 As MG020Business = New MG020Business
    Private modelMG020 As MG020Model = New MG020Model
    Private util As Utils = New Utils

    ''' <summary>
    ''' 申出書管理番号
    ''' </summary>
    Public _moshidenos As New List(Of String)

    ''' <summary>
    ''' 先選択区分
    ''' </summary>
    Public Property KaiCode As String

    ''' <summary>
    ''' 年月
    ''' </summary>
    Public Property Nengetsu As String

    ''' <summary>
    ''' 申出書区分のProperty
    ''' </summary>
    Public WriteOnly Property Kind As String
        Set(value As String)
            ' Kind has no getter, so code reads the value back through moshideKind.
            moshideKind = value
        End Set
    End Property
    ''' <summary>
    ''' 申出書区分
    ''' </summary>
    Public Property moshideKind As String

    ''' <summary>
    ''' 申出書管理番号リスト
    ''' </summary>
    Public Property Moshidenos As List(Of String)
        Get
            Return _moshidenos
        End Get
        Set(value As List(Of String))
            _moshidenos = value
        End Set
    End Property

    Private Sub MG020_load(sender As Object, e As EventArgs) Handles Me.Load
        Dim procMethod As New ProcDelegate(AddressOf Proc_MG020_load)
        ' The current method name is passed along with the delegate, so DoProc receives the
        ' handler's own name for each event.
        DoProc(procMethod, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub PRINT_BTN_Click(sender As Object, e As EventArgs) Handles PRINT_BTN.Click
        Dim procMethod As New ProcDelegate(AddressOf Proc_PRINT_BTN_Click)
        DoProc(procMethod, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub CLOSE_BTN_Click(sender As Object, e As EventArgs) Handles CLOSE_BTN.Click
        Dim procMethod As New ProcDelegate(AddressOf Proc_CLOSE_BTN_Click)
        DoProc(procMethod, sender, e, System.Reflection.MethodInfo.GetCurrentMethod.Name)
    End Sub

    Private Sub Proc_MG020_load(sender As Object, e As EventArgs)
        AppStorage.pgid = "MG020"
        '定性教示の場合は、構造式または示性式は非表示にする
        If (moshideKind = KBN_11_TEISEISAN) Then
            SELECT_KOUZOUSHIKI.Visible = False
        End If

        ' The boxes are cleared on each load, so printing without ticking any passes False for
        ' every option.
        SELECT_BUTSUNAME.CheckState = CheckState.Unchecked
        SELECT_KOUZOUSHIKI.CheckState = CheckState.Unchecked
        SELECT_URAGAKI.CheckState = CheckState.Unchecked
    End Sub

    Private Sub Proc_PRINT_BTN_Click(sender As Object, e As EventArgs)
        ' The check runs before the progress form opens, so a rejected request leaves no window
        ' behind.
        If (Not businessMG020.TantoExist(_moshidenos, KaiCode, Nengetsu)) Then
            Throw New BusinessException(util.GetMessage("MGE009"))
        End If
        'パラメータを用意する
        Dim moshideNos = _moshidenos

        Dim excelForm As Common.ProcessForm = New Common.ProcessForm
        excelForm.Show()

        Dim fpath As String
        Try
            ' Only KBN_11_SYORYO gets the structural-formula flag; any other kind goes to CM1_1,
            ' which takes no such flag.
            If (moshideKind = KBN_11_SYORYO) Then

                Using main As CM1 = New CM1()
                    fpath = main.MakeReports(moshideNos, KaiCode, Nengetsu, moshideKind, SELECT_BUTSUNAME.Checked, SELECT_KOUZOUSHIKI.Checked, SELECT_URAGAKI.Checked)
                End Using
            Else
                Using main As CM1_1 = New CM1_1()
                    fpath = main.MakeReportsTeiseisan(moshideNos, KaiCode, Nengetsu, moshideKind, SELECT_BUTSUNAME.Checked, SELECT_URAGAKI.Checked)
                End Using
            End If
        Catch ex As Exception
            ' The progress form is closed before rethrowing so a failed build does not leave it
            ' open.
            excelForm.Close()
            Throw
        End Try

        ' fpath is set on both branches, and this line runs only when the build did not throw.
        Common.Utils.OpenWithDefaultApplication(fpath)
        excelForm.Close()

    End Sub

    Private Sub Proc_CLOSE_BTN_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

End Class
