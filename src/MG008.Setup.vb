' Part of the MG008 form class: it holds the form's model, business and utility objects, builds
' the designer controls when constructed, and releases the designer components before base
' disposal.
Imports PdfiumViewer
Imports Common.FileUtility

Partial Public Class MG008
    Inherits Common.OfferBaseLargeForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。

#Region "変数"
    'パラメータ
    Dim modelMG008 As New MG008Model
    Dim businessMG008 As New MG008Business
    Dim util As New Utils
    Dim soseiUtils As New SeibunSoseiUtils

    ''' <summary>
    ''' Starts as String.Empty rather than Nothing.
    ''' </summary>
    Private Property _molFile As String = String.Empty
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
