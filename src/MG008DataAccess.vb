' Keeps the shared DBAccess in the inherited dba field and declares no queries of its own.
Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

''' <summary>
''' MG008   中間ファイル作成
''' </summary>
Public Class MG008DataAccess
    Inherits Offer.DataAccess.BaseDataAccess

    Public Sub New(ByRef rdba As DBAccess)
        dba = rdba
    End Sub

End Class
