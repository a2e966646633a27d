Imports Common

''' <summary>
''' MG022_申込書出力（個別）(ビジネスロジック)
''' </summary>
Public Class MG022Business

#Region "私募書データ取得"
    ''' <summary>
    ''' 私募書データ取得
    ''' </summary>
    ''' <param name="model">MG022Model</param>
    Public Function GetMoshidesyo(ByVal model As MG022Model) As Boolean

        ' dt receives the rows read inside the Using block, so they can still be read after the
        ' data access object has been disposed.
        Dim dt As New DataTable
        Dim dr As DataRow

        ' The data access object is disposed at End Using, before any field is copied. From then
        ' on, all reading happens on the returned DataTable, which is disconnected and stays
        ' usable.
        Using dac As New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            '申込書出力・申込書出力（中止）OR CAB出力OR中止CAB出力
            dt = dac.GetMoshideData(model, True, True)
        End Using

        ' With no row found, the model is left unchanged.
        If dt.Rows.Count = 0 Then
            ' An empty result is reported through the return value rather than an exception.
            ' Callers must check for False before relying on any model field.
            Return False
        Else

            ''データ取得
            dr = dt.Rows(0)
            ' Only the first row is used. ToString turns DBNull into an empty string, so these
            ' fields are never Nothing.
            model.HojinName = dr("HOJINNAME").ToString
            ' Columns are looked up by name. If a named column is missing from the result, the
            ' DataRow indexer throws ArgumentException instead of yielding an empty string, and
            ' the method ends at that line.
            model.Busho = dr("BUSHO").ToString
            model.Shimei = dr("SHIMEI").ToString
            model.Mail = dr("MAIL").ToString
            model.Tel = dr("TEL").ToString
            model.FaxNo = dr("FAXNO").ToString
            model.MoshideNo = dr("MOSHIDENO").ToString
            model.MouStatus = dr("MOU_STATUS").ToString
            model.ShanaiNo = dr("SHANAINO").ToString
            model.Mohouhou = dr("MOHOUHOU").ToString
            model.ShanaiName = dr("SHANAINAME").ToString
            model.JigName = dr("JIGNAME").ToString
            model.JigAddress = dr("JIGADDRESS").ToString
            model.ButsuName = dr("BUSTUNAME").ToString
            model.Seijyo = dr("SEIJYO").ToString
            model.Mosryo = dr("MOSRYO").ToString
            model.Sosei = dr("SOSEI").ToString
            model.Nendo = dr("NENDO").ToString
            model.Yoto = dr("YOTO").ToString
            model.LocName = dr("LOCNAME").ToString
            ' The structure codes map one to one from KOZOCODE_1 through KOZOCODE_24 onto
            ' KozoCode1 through KozoCode24. Adding a code needs both a new result column and a new
            ' model property.
            model.KozoCode1 = dr("KOZOCODE_1").ToString
            model.KozoCode2 = dr("KOZOCODE_2").ToString
            model.KozoCode3 = dr("KOZOCODE_3").ToString
            model.KozoCode4 = dr("KOZOCODE_4").ToString
            model.KozoCode5 = dr("KOZOCODE_5").ToString
            model.KozoCode6 = dr("KOZOCODE_6").ToString
            model.KozoCode7 = dr("KOZOCODE_7").ToString
            model.KozoCode8 = dr("KOZOCODE_8").ToString
            model.KozoCode9 = dr("KOZOCODE_9").ToString
            model.KozoCode10 = dr("KOZOCODE_10").ToString
            model.KozoCode11 = dr("KOZOCODE_11").ToString
            model.KozoCode12 = dr("KOZOCODE_12").ToString
            model.KozoCode13 = dr("KOZOCODE_13").ToString
            model.KozoCode14 = dr("KOZOCODE_14").ToString
            model.KozoCode15 = dr("KOZOCODE_15").ToString
            model.KozoCode16 = dr("KOZOCODE_16").ToString
            model.KozoCode17 = dr("KOZOCODE_17").ToString
            model.KozoCode18 = dr("KOZOCODE_18").ToString
            model.KozoCode19 = dr("KOZOCODE_19").ToString
            model.KozoCode20 = dr("KOZOCODE_20").ToString
            model.KozoCode21 = dr("KOZOCODE_21").ToString
            model.KozoCode22 = dr("KOZOCODE_22").ToString
            model.KozoCode23 = dr("KOZOCODE_23").ToString
            model.KozoCode24 = dr("KOZOCODE_24").ToString
            ' The usage codes follow the same numbered pattern, with three columns mapped to three
            ' properties.
            model.YotoCode1 = dr("YOTOCODE_1").ToString
            model.YotoCode2 = dr("YOTOCODE_2").ToString
            model.YotoCode3 = dr("YOTOCODE_3").ToString
            model.Sanko = dr("SANKO").ToString
            model.ZenKajisseki = dr("ZEN_KAIJISSEKI").ToString
            model.ZenMohouhou = dr("ZEN_MOHOUHOU").ToString
            model.ZenUkeNo = dr("ZEN_UKENO").ToString
            model.ZenKakunin = dr("ZEN_KAKUNIN").ToString
            model.ZenJisseki = dr("ZEN_JISSEKI").ToString

            '構造図_有りの場合
            If Not IsDBNull(dr("KOUZOFILE")) AndAlso CType(dr("KOUZOFILE"), Byte()).Length > 0 Then
                ' The IsDBNull test must come before the Byte() cast, because casting DBNull
                ' throws. AndAlso skips the Length check for null values. If the stored bytes are
                ' not a readable image, ConvertFrom throws and the method does not return.
                Dim imageConverter As New ImageConverter()
                ' ImageConverter turns the stored byte array into an Image.
                model.Kozoshiki = CType(imageConverter.ConvertFrom(dr("KOUZOFILE")), Image)
            End If

            '裏書_有りの場合
            If Not IsDBNull(dr("URAGAKI")) AndAlso CType(dr("URAGAKI"), Byte()).Length > 0 Then
                ' Like Kozoshiki, UragakiFile is left unchanged when the column is null or empty.
                model.UragakiFile = CType(dr("URAGAKI"), Byte())
            End If
            ' Because neither image field is cleared beforehand, a model reused across calls can
            ' keep the images from an earlier row when the current row has none.
            Return True
        End If

    End Function

#End Region


End Class
