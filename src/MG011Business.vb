Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports Common
''' <summary>
''' Business logic for viewing a stored application, including its staff, prior-request and
''' current-request details.
''' </summary>
Public Class MG011Business

    ''' <summary>
    ''' Returns False when no application row exists. Otherwise it fills the model and returns True.
    ''' </summary>
    Public Function GetMoshidesyo(model As MG011Model) As Boolean

        ' The four tables start empty only so each name is bound before the Using block. Each is
        ' then replaced by a query result.
        Dim dt As DataTable = New DataTable
        Dim dtSei As DataTable = New DataTable
        Dim dtYoto As DataTable = New DataTable
        Dim dtYotoZen As DataTable = New DataTable

        'DB処理
        'DBAccess
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        ' All four queries run through one data-access object inside Using. It is disposed when
        ' the block ends, before any row is read, so everything below works only on the returned
        ' tables.
        Using da As New MoshidesyoDataAccess(dba)
            ' Only the first row of this result is read below. An empty result makes the method
            ' return False without assigning anything to the model.
            dt = da.GetMoshideData(model, True, False)
            ' This query runs for every application kind, but its rows are copied into the model
            ' only for the processing kind.
            dtSei = da.GetMoshideSeiData(model)
            ' With False this loads the current request's usage codes. The prior request's codes
            ' come from the same call with True.
            dtYoto = da.GetMoshideYotoData(model, False)
            ' The second usage query, with True, loads the prior request's usage codes separately
            ' from the current ones.
            dtYotoZen = da.GetMoshideYotoData(model, True)
        End Using

        ' A row count of zero means the lookup found nothing, so the model keeps all its incoming
        ' values and the caller gets False.
        If dt.Rows.Count = 0 Then
            '施設書データが存在しません。
            Return False
        Else
            Dim dr As DataRow

            ' Row 0 is taken as the application, and any further rows in the result are ignored.
            dr = dt.Rows(0)

            ' DBNull.ToString gives an empty string, so a null column sets these text properties
            ' to empty rather than Nothing.
            model.HojinName = dr("HOJINNAME").ToString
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
            model.Mosryo = dr("MOSRYO").ToString
            model.Nendo = dr("NENDO").ToString
            model.Sanko = dr("SANKO").ToString

            '前処理依頼
            model.ZenKajisseki = dr("ZEN_KAIJISSEKI").ToString
            model.ZenMohouhou = dr("ZEN_MOHOUHOU").ToString
            model.ZenUkeNo = dr("ZEN_UKENO").ToString
            model.ZenKakunin = dr("ZEN_KAKUNIN").ToString
            model.ZenJisseki = dr("ZEN_JISSEKI").ToString
            model.ZenKankyoKakunin = dr("ZEN_KANKYO_KAKUNIN").ToString
            model.ZenKankyoJisseki = dr("ZEN_KANKYO_JISSEKI").ToString

            '本処理依頼
            model.UkeNo = dr("UKENO").ToString

            '裏書ファイルがある場合セットする
            If (Not IsDBNull(dr("URAGAKI"))) AndAlso (CType(dr("URAGAKI"), Byte()).Length > 0) Then
                ' A binary column is copied only when it is not DBNull and holds at least one
                ' byte. AndAlso short-circuits, so the cast is never tried on DBNull, and a
                ' zero-length array leaves the property as it was.
                model.UragakiFile = CType(dr("URAGAKI"), Byte())
            End If

            '用徒証明ファイルがある場合セットする
            If (Not IsDBNull(dr("YOTOPROOF"))) AndAlso (CType(dr("YOTOPROOF"), Byte()).Length > 0) Then
                ' Same rule as the endorsement file: null or zero-length bytes leave this property
                ' untouched.
                model.YotoProofBynary = CType(dr("YOTOPROOF"), Byte())
            End If

            '　余剰案件番号
            model.YotoAddUkeNo = dr("YOTOADD_UKENO").ToString

            '用途データがある場合
            If dtYoto.Rows.Count <> 0 Then
                ' One item is built per usage row, in row order. When the query returns no rows,
                ' the property keeps its previous value instead of getting an empty list.
                Dim moshidesyoYotoModel As List(Of MoshidesyoYotoModel) = New List(Of MoshidesyoYotoModel)
                For Each drYoto As DataRow In dtYoto.Rows

                    Dim mishidesyoYoto As MoshidesyoYotoModel = New MoshidesyoYotoModel
                    mishidesyoYoto.Yotocode = drYoto("YOTOCODE").ToString

                    moshidesyoYotoModel.Add(mishidesyoYoto)

                Next
                model.MoshidesyoModelYoto = moshidesyoYotoModel
            End If
            '用途データがある場合
            If dtYotoZen.Rows.Count <> 0 Then
                ' Mirrors the current-usage loop but fills the prior-request list. Rows with codes
                ' "A" then "B" give a two-item list in that order.
                Dim moshidesyoYotoZenModel As List(Of MoshidesyoYotoModel) = New List(Of MoshidesyoYotoModel)
                For Each drYoto As DataRow In dtYotoZen.Rows

                    Dim mishidesyoYoto As MoshidesyoYotoModel = New MoshidesyoYotoModel
                    mishidesyoYoto.Yotocode = drYoto("YOTOCODE").ToString

                    moshidesyoYotoZenModel.Add(mishidesyoYoto)

                Next
                model.ZenMoshidesyoModelYoto = moshidesyoYotoZenModel
            End If


            '処理の場合のみ
            If model.MoshideKind = Constants.KBN_11_SYORYO Then

                'mol_File
                model.MolFile = String.Empty
                ' MOLFILE takes precedence. SUBFILE is loaded only when MOLFILE is null or empty.
                If (Not IsDBNull(dr("MOLFILE"))) AndAlso (CType(dr("MOLFILE"), Byte()).Length > 0) Then

                    ' Both MolFile and MolFilePict are emptied before the helper is given them
                    ' with the column bytes. SubFileBynary is not set in this branch.
                    Dim utils = New Utils
                    Dim filebyte As Byte() = CType(dr("MOLFILE"), Byte())

                    '施設書モデルの変換
                    model.MolFilePict = String.Empty
                    utils.CreateMolFile(model.MolFile, model.MolFilePict, filebyte)
                ElseIf (Not IsDBNull(dr("SUBFILE"))) AndAlso (CType(dr("SUBFILE"), Byte()).Length > 0) Then
                    ' This branch is reached only when MOLFILE is null or empty, so this method
                    ' never sets both the converted molecule and the raw sub-file for one record.
                    model.SubFileBynary = CType(dr("SUBFILE"), Byte())
                End If

                '性状
                model.Seijyo = dr("SEIJYO").ToString

                '添加物のデータがある場合
                If dtSei.Rows.Count <> 0 Then

                    ' Each additive row maps four columns into one item. As with the usage lists,
                    ' no rows leaves the property unchanged.
                    Dim moshidesyoSeiModel As List(Of MoshidesyoSeiModel) = New List(Of MoshidesyoSeiModel)
                    For Each drSei As DataRow In dtSei.Rows

                        Dim mishidesyoSei As MoshidesyoSeiModel = New MoshidesyoSeiModel
                        mishidesyoSei.Kashinno = drSei("KASHINNO").ToString
                        mishidesyoSei.Kashinname = drSei("KASHINNAME").ToString
                        mishidesyoSei.Mincontent = drSei("MINCONTENT").ToString
                        mishidesyoSei.Maxcontent = drSei("MAXCONTENT").ToString

                        moshidesyoSeiModel.Add(mishidesyoSei)

                    Next
                    model.MoshidesyoModelSei = moshidesyoSeiModel
                End If

                '場所
                model.LocName = dr("LOCNAME").ToString
                'ポリマー
                model.Polymer = dr("POLYMER").ToString
                '主成分
                model.Principal = dr("PRINCIPAL").ToString
                '材質
                model.Material = dr("MATERIAL").ToString

                '処理案件番号
                model.ProcessNo = String.Empty


            Else
                ' Non-processing kinds empty the processing-only fields and take the stored
                ' processing number.
                model.MolFile = String.Empty
                ' Clearing these fields means a model reused after a processing-kind load shows
                ' empty values for them.
                model.Seijyo = String.Empty
                model.Sosei = Nothing
                model.LocName = String.Empty
                model.Polymer = String.Empty
                model.Polymer = String.Empty
                model.Polymer = String.Empty
                '処理案件番号
                model.ProcessNo = dr("PROCESSNO").ToString
            End If


            ' True is returned once the first row has been copied, whether or not the usage and
            ' additive queries found rows.
            Return True

        End If

    End Function


End Class
