' Business class for MG004 whose constructor does nothing.
Imports System.Windows.Forms


''' <summary>
''' MG004ビジネスロジッククラス
''' </summary>
Public Class MG004Business

#Region "コンストラクタ"
    Public Sub New()
    End Sub
#End Region


End Class
