Imports OfferSystem.Offer.DataAccess
Imports OfferSystem.DBAccess

''' <summary>
''' MG011   届出情報中間ファイル取込
''' </summary>
Public Class MG011DataAccess
End Class
