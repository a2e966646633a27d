Imports System.IO

Namespace Global.Common

    ''' <summary>
    ''' 業務エラー。メッセージはDoProcが画面に表示する。
    ''' </summary>
    Public Class BusinessException
        Inherits Exception

        ''' <summary>
        ''' Run shows this message text in the warning dialog.
        ''' </summary>
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' 共通定数の基底クラス
    ''' </summary>
    Public Class Constants
    End Class

    ''' <summary>
    ''' log4netによるログ出力。ユーザーID・PCID・PGIDをログのプロパティに持つ。
    ''' </summary>
    Public Class LogManager

        ''' <summary>
        ''' The logger is built once, on first use of LogManager, and shared by every form and class
        ''' that logs.
        ''' </summary>
        Public Shared ReadOnly _logger As log4net.ILog = CreateLogger()

        Private Shared Function CreateLogger() As log4net.ILog
            ' The repository of this assembly is configured in code, so no log4net configuration
            ' file is read.
            Dim repository = log4net.LogManager.GetRepository(Reflection.Assembly.GetExecutingAssembly())
            ' The three %property values come from GlobalContext, which the SetLogProperty methods
            ' fill. %exception prints the exception passed to Error.
            Dim layout As New log4net.Layout.PatternLayout("%date [%property{userid}][%property{pcid}][%property{pgid}] %-5level %message%newline%exception")
            ' log4net applies options only after ActivateOptions, so both the layout and the
            ' appender are activated before use.
            layout.ActivateOptions()
            Dim appender As New log4net.Appender.RollingFileAppender With {
                .File = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log", "OfferSystem.log"),
                .AppendToFile = True,
                .Layout = layout,
                .Encoding = Text.Encoding.UTF8}
            appender.ActivateOptions()
            ' This attaches the appender to the repository root, so loggers from this repository
            ' write to this file.
            log4net.Config.BasicConfigurator.Configure(repository, appender)
            Return log4net.LogManager.GetLogger(GetType(LogManager))
        End Function

        Public Shared Sub SetLogPropertyUserId(value As String)
            ' GlobalContext is process-wide, so the value appears on every later log line from any
            ' thread until it is replaced.
            log4net.GlobalContext.Properties("userid") = value
        End Sub

        Public Shared Sub SetLogPropertyPcId(value As String)
            log4net.GlobalContext.Properties("pcid") = value
        End Sub

        Public Shared Sub SetLogPropertyPgId(value As String)
            log4net.GlobalContext.Properties("pgid") = value
        End Sub

    End Class

    ''' <summary>
    ''' 画面ヘッダの情報（画面ID・申出者・処理年月・担当者）を保持する
    ''' </summary>
    Public Module OfferHeaderModule

        Public Sub setGamen(gamenId As String)
            ' These setters write shared fields that AddHeader reads when a form loads, so they
            ' must run before the next screen is shown.
            OfferHeader.GamenId = gamenId
        End Sub

        Public Sub SetMoshidesha(kaiCode As String, hojinName As String)
            OfferHeader.KaiCode = kaiCode
            OfferHeader.HojinName = hojinName
        End Sub

        Public Sub SetNengetsu(year As String, month As String)
            OfferHeader.Year = year
            OfferHeader.Month = month
        End Sub

        Public Sub SetTantosha(tantoCode As String, shimei As String)
            OfferHeader.TantoCode = tantoCode
            OfferHeader.TantoName = shimei
        End Sub

    End Module

End Namespace

Namespace Global.Common

    ''' <summary>ヘッダ情報の保持領域</summary>
    Friend NotInheritable Class OfferHeader
        ''' <summary>
        ''' These fields are process-wide shared state with no locking, and every form reads the
        ''' same values.
        ''' </summary>
        Friend Shared GamenId As String
        Friend Shared KaiCode As String
        Friend Shared HojinName As String
        Friend Shared Year As String
        Friend Shared Month As String
        Friend Shared TantoCode As String
        Friend Shared TantoName As String
    End Class

End Namespace
