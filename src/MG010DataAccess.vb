' Keeps the shared DBAccess in the inherited dba field and declares no queries of its own.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

''' <summary>
''' MG010  低懸念物質申出情報バックアップ
''' </summary>
Public Class MG010DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

End Class
