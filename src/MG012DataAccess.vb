' Keeps the shared DBAccess in the inherited dba field; no queries are declared here.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

''' <summary>
''' MG012ハンディターミナル通知メール送信
''' </summary>
Public Class MG012DataAccess
    Inherits BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub


End Class
