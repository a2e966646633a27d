''' <summary>
''' Mirrors the FM1Model fields except hojinno, adds keyKaicode as a property separate from kaicode,
''' and holds a MoshidesyaList DataTable that stays Nothing until assigned.
''' </summary>
Public Class MG005Model

    Public Property kaicode As String
    Public Property hojinname As String
    Public Property daishimei As String
    Public Property yakusyoku As String
    Public Property address As String

    Public Property henYubinno As String
    Public Property henAddress As String
    Public Property henBukken As String
    Public Property henHojinname As String
    Public Property henBusho As String
    Public Property henTanto As String

    Public Property keyKaicode As String
    Public Property MoshidesyaList As DataTable
End Class
