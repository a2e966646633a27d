Imports System.IO

''' <summary>
''' A fresh database for each test class: the stand-in creates it from mdb\schema.sql, then the
''' classification codes are loaded as MG001 does at start-up.
''' </summary>
Public Class TestDb
    Implements IDisposable

    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "offer_" & Guid.NewGuid().ToString("N") & ".accdb")

    Public Sub New()
        OfferModule.accessDbPath = Path
        AppStorage.pgid = "TEST"
        AppStorage.pcid = "PC"
        AppStorage.tantocode = "init"
        Call New Utils().GetKbnCode()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(Path) Then
            File.Delete(Path)
        End If
    End Sub

End Class
