' Reads binary image columns from the first row returned by MG009DataAccess.test. Each call
' assigns a new DBAccess to the dba field before querying.
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports Common

Public Class MG009Business

    Private dba As DBAccess
    Private util As Utils


    Public Sub New()
        util = New Utils
    End Sub

    Public Function test() As Image

        dba = New DBAccess(OfferModule.accessDbPath)
        Dim da As New MG009DataAccess(dba)

        Dim dtImg As DataTable = da.test()
        ' Requires at least one row; ImageConverter turns the KOUZOFILE bytes into an Image, and
        ' bytes that are not a readable image format make the conversion throw.
        Dim img As Byte() = CType(dtImg.Rows(0).Item("KOUZOFILE"), Byte())
        Dim imgConv = New ImageConverter()
        Return DirectCast(imgConv.ConvertFrom(img), Image)

    End Function

    Public Function test2() As Image

        dba = New DBAccess(OfferModule.accessDbPath)
        Dim da As New MG009DataAccess(dba)

        Dim dtImg As DataTable = da.test()
        Dim imgb As Byte() = CType(dtImg.Rows(0).Item("URAGAKI"), Byte())

        Return Nothing

    End Function


End Class
