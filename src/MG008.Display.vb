' Loads an application record from modelMG008 into the MG008 form controls (SetGamen), and writes
' the edited controls back into the same model (SetModel). Both methods read the shared fields
' _mode and _kind, so the same kind must be in force when a record is loaded and when it is saved.
' SetGamen ends by calling SetZenControls, so the previous-year controls are enabled only when
' ZEN_KAJISSEKI is checked. SetDisplayControls shows the panels for the SYORYO kind or the
' TEISEISAN kind. The remaining members handle wheel scrolling, enable the delete and view buttons
' once a file name is shown, and reject one combination of attachment radios.
Imports System.Text
Imports Common

Partial Public Class MG008
    Inherits Common.OfferBaseLargeForm

#Region "セット"
    ''' <summary>
    ''' 呼び出し元画面より設定された申出書Noの申出書情報を設定します。(編集または再請求時)
    ''' </summary>
    Private Sub SetGamen()
        '申出書番号
        MOSHIDENO.Text = modelMG008.MoshideNo

        '社内NO
        SHANAINO.Text = modelMG008.ShanaiNo

        '部署
        BUSHO.Text = modelMG008.Busho

        '申請者氏名
        SHIMEI.Text = modelMG008.Shimei

        'eメール
        MAIL.Text = modelMG008.Mail

        '電話番号
        TEL.Text = modelMG008.Tel

        'FAX番号
        FAXNO.Text = modelMG008.FaxNo

        '法人名
        HOJINNAME.Text = modelMG008.HojinName

        '対象年度
        NENDO.Text = modelMG008.SyoriYear

        ' In "NEW" mode only the manufacture radio is preset, and every field below keeps its
        ' designer value. Any other mode ("CONTINUE" and "DIVERT" appear below) loads the stored
        ' values instead.
        If _mode.Equals("NEW") Then

            '申出方法
            RDB_MOU_SEIZOU.Checked = True

        Else
            '申出方法
            If modelMG008.Mohouhou.Equals(Constants.KBN_02_MANUFACTURE) Then
                ' Mohouhou must not be Nothing here, because Equals is called on it. A value
                ' matching none of the three constants leaves all the radios as they were.
                RDB_MOU_SEIZOU.Checked = True
            ElseIf modelMG008.Mohouhou.Equals(Constants.KBN_02_IMPORT) Then
                RDB_MOU_YUNYU.Checked = True
            ElseIf modelMG008.Mohouhou.Equals(Constants.KBN_02_BOTH) Then
                RDB_MOU_SEIYU.Checked = True
            End If

            ' The applicant name is restored only when continuing. In other modes SHANAINAME stays
            ' empty, and SetModel then saves it as typed.
            If _mode.Equals("CONTINUE") Then
                '申出者名
                SHANAINAME.Text = modelMG008.ShanaiName
            End If

            '事業場名
            JIGNAME.Text = modelMG008.JigName

            '事業場所在地
            JIGADDRESS.Text = modelMG008.JigAddress

            '物質名
            BUTSUNAME.Text = util.UnEscapeString(modelMG008.ButsuName)
            '物質名_P
            Common.Utils.ConvertSpecialString(BUTSUNAME, BUTSUNAME_P)

            '裏書
            If modelMG008.UragakiFile IsNot Nothing Then
                ' The shown file name is built from a prefix letter and the application number:
                ' MoshideNo "A01" shows "uA01.pdf". Only whether the binary is present is checked,
                ' and SetButtonControl later enables the delete button from this text.
                URAGAKI_FILE.Text = "u" & modelMG008.MoshideNo & ".pdf"
            End If
            '要取扱証明書
            If modelMG008.YotoProofBynary IsNot Nothing Then
                YOTO_FILE.Text = "y" & modelMG008.MoshideNo & ".pdf"
            End If

            '参考
            If (_mode.Equals("DIVERT")) Then
                ' DIVERT copies the stored reference text. Every other mode overwrites SANKO with
                ' a label built from ZenYear, so anything typed there before is not reloaded.
                SANKO.Text = modelMG008.Sanko
            Else
                SANKO.Text = "前回申出年度：" & modelMG008.ZenYear & "年"
            End If

            'リストにコントロールを追加
            Dim YotoList As New List(Of YotoCodeInputControl)
            ' The order of this list fixes the slot order: the first stored use record goes into
            ' YOTOCODE_1, the second into YOTOCODE_2, and so on.
            YotoList.Add(YOTOCODE_1)
            YotoList.Add(YOTOCODE_2)
            YotoList.Add(YOTOCODE_3)
            YotoList.Add(YOTOCODE_4)
            YotoList.Add(YOTOCODE_5)
            YotoList.Add(YOTOCODE_6)

            '用途コード
            Dim cnt As Integer = 0
            If modelMG008.MoshidesyoModelYoto IsNot Nothing Then
                For Each yoto In modelMG008.MoshidesyoModelYoto
                    ' Each Yotocode is split into three one-character parts, so "ABC" fills A, B
                    ' and C, and a code shorter than three characters throws. A seventh record
                    ' would index past the six-slot list and throw as well.
                    YotoList(cnt).YotoCode1 = yoto.Yotocode.Substring(0, 1)
                    YotoList(cnt).YotoCode2 = yoto.Yotocode.Substring(1, 1)
                    YotoList(cnt).YotoCode3 = yoto.Yotocode.Substring(2, 1)
                    cnt += 1
                Next
            Else
                ' 用途一覧表が添付されていない場合は、「該当する用途のみ」は未チェック
                If String.IsNullOrEmpty(Me.YOTO_FILE.Text) Then

                    ' The unknown-use box is checked only when there are no use records and no use
                    ' PDF name is shown.
                    Me.YOTOUNKNOWN_CHK.Checked = True

                End If

            End If

            '継続の場合、前回分をセット
            If _mode.Equals("CONTINUE") Then
                '今年度実施チェックを設定
                ZEN_KAJISSEKI.Checked = True

                '前回申出方法
                If modelMG008.ZenMohouhou.Equals(Constants.KBN_02_MANUFACTURE) Then
                    ' ZenMohouhou is compared the same way as Mohouhou, so it must not be Nothing
                    ' in CONTINUE mode.
                    RDB_ZEN_MOU_SEIZOU.Checked = True
                ElseIf modelMG008.ZenMohouhou.Equals(Constants.KBN_02_IMPORT) Then
                    RDB_ZEN_MOU_YUNYU.Checked = True
                ElseIf modelMG008.ZenMohouhou.Equals(Constants.KBN_02_BOTH) Then
                    RDB_ZEN_MOU_SEIYU.Checked = True
                End If

                '前回受付番号
                ZEN_UKENO.Text = modelMG008.ZenUkeNo

                '前回取扱確認書
                ZEN_KAKUNIN.Text = modelMG008.ZenKakunin

                '前回環境審査対象物取扱確認書
                ZEN_KANKYO_KAKUNIN.Text = modelMG008.ZenKankyoKakunin

                '用途コード
                'リストにコントロールを追加
                Dim ZenYotoList As New List(Of YotoCodeInputControl)
                ' The previous-year slots follow the same order as the current ones:
                ' ZEN_YOTOCODE_1 receives the first record.
                ZenYotoList.Add(ZEN_YOTOCODE_1)
                ZenYotoList.Add(ZEN_YOTOCODE_2)
                ZenYotoList.Add(ZEN_YOTOCODE_3)
                ZenYotoList.Add(ZEN_YOTOCODE_4)
                ZenYotoList.Add(ZEN_YOTOCODE_5)
                ZenYotoList.Add(ZEN_YOTOCODE_6)

                '用途コード
                cnt = 0
                ' This fills from the same MoshidesyoModelYoto list as the current codes and does
                ' not look at Oldflg. Each stored record therefore lands in the matching slot of
                ' both sets, in list order.
                If modelMG008.MoshidesyoModelYoto IsNot Nothing Then
                    For Each yoto In modelMG008.MoshidesyoModelYoto
                        ZenYotoList(cnt).YotoCode1 = yoto.Yotocode.Substring(0, 1)
                        ZenYotoList(cnt).YotoCode2 = yoto.Yotocode.Substring(1, 1)
                        ZenYotoList(cnt).YotoCode3 = yoto.Yotocode.Substring(2, 1)
                        cnt += 1
                    Next
                End If
            End If

            ' Only the SYORYO kind loads the structure, properties, component grid, attached
            ' device and attachment radios. Every other kind loads only the process number.
            If _kind = Constants.KBN_11_SYORYO Then
                '構造式
                Me.KOZOUSHIKI_PIC.SizeMode = PictureBoxSizeMode.Zoom
                ' The picture is loaded from the location string. The mol data itself is kept in
                ' _molFile, because no control holds it and SetModel writes it back from there.
                Me.KOZOUSHIKI_PIC.ImageLocation = modelMG008.MolFilePict
                _molFile = modelMG008.MolFile
                '構造式図面ファイル(CAS番号下の表形式で表現できないもの)
                If modelMG008.SubFileBynary IsNot Nothing Then
                    ' This uses the same naming rule as the other attachments, with prefix "s"
                    ' followed by MoshideNo.
                    SUBFILE_FILE.Text = "s" & modelMG008.MoshideNo & ".pdf"
                End If

                '性状
                SEIJYO.Text = util.UnEscapeString(modelMG008.Seijyo)
                '成分
                If modelMG008.MoshidesyoModelSei IsNot Nothing Then
                    For Each modelSey In modelMG008.MoshidesyoModelSei
                        ' Each component becomes one grid row with four values and an empty fifth
                        ' cell. SetModel reads the four values back by the COL_M_* column indexes.
                        SEIBUN.Rows.Add(New String() {modelSey.Kashinno,
                                                      modelSey.Kashinname,
                                                      modelSey.Mincontent,
                                                      modelSey.Maxcontent,
                                                      String.Empty})

                    Next
                End If
                '附属機器(有効化装置）
                LOCNAME.Text = modelMG008.LocName

                '資料添付あり　⇒　ラジオボタン「1」  資料添付なし　⇒　ラジオボタン「2」
                If "1".Equals(modelMG008.Polymer) Then
                    ' Only "1" (material attached) sets an EXISTS radio. "2", empty or Nothing
                    ' leave the radio group as designed.
                    RDB_POLYMER_EXISTS.Checked = True
                End If
                If "1".Equals(modelMG008.Principal) Then
                    RDB_PRINCIPAL_EXISTS.Checked = True
                End If
                If "1".Equals(modelMG008.Material) Then
                    RDB_MATERIAL_EXISTS.Checked = True
                End If
            Else
                ' For non-SYORYO kinds the process number is passed straight to the PROCESSNO
                ' control.
                PROCESSNO.ProcessNo = modelMG008.ProcessNo
            End If

        End If

        ' This runs in every mode, including NEW, so the previous-year inputs end up disabled
        ' unless ZEN_KAJISSEKI was checked (CONTINUE checks it above).
        SetZenControls()

    End Sub
#End Region

#Region "前回分コントロール制御"
    ''' <summary>
    ''' 前回分コントロールの制御を行います。
    ''' </summary>
    Private Sub SetZenControls()

        ' All fourteen previous-year inputs (three radios, five text fields, six use-code
        ' controls) are switched together. Any new previous-year control must be added to both
        ' branches.
        If ZEN_KAJISSEKI.Checked Then
            RDB_ZEN_MOU_SEIYU.Enabled = True
            RDB_ZEN_MOU_SEIZOU.Enabled = True
            RDB_ZEN_MOU_YUNYU.Enabled = True
            ZEN_UKENO.Enabled = True
            ZEN_KAKUNIN.Enabled = True
            ZEN_JISSEKI.Enabled = True
            ZEN_KANKYO_KAKUNIN.Enabled = True
            ZEN_KANKYO_JISSEKI.Enabled = True
            ZEN_YOTOCODE_1.Enabled = True
            ZEN_YOTOCODE_2.Enabled = True
            ZEN_YOTOCODE_3.Enabled = True
            ZEN_YOTOCODE_4.Enabled = True
            ZEN_YOTOCODE_5.Enabled = True
            ZEN_YOTOCODE_6.Enabled = True
        Else
            RDB_ZEN_MOU_SEIYU.Enabled = False
            RDB_ZEN_MOU_SEIZOU.Enabled = False
            RDB_ZEN_MOU_YUNYU.Enabled = False
            ZEN_UKENO.Enabled = False
            ZEN_KAKUNIN.Enabled = False
            ZEN_JISSEKI.Enabled = False
            ZEN_KANKYO_KAKUNIN.Enabled = False
            ZEN_KANKYO_JISSEKI.Enabled = False
            ZEN_YOTOCODE_1.Enabled = False
            ZEN_YOTOCODE_2.Enabled = False
            ZEN_YOTOCODE_3.Enabled = False
            ZEN_YOTOCODE_4.Enabled = False
            ZEN_YOTOCODE_5.Enabled = False
            ZEN_YOTOCODE_6.Enabled = False
        End If


    End Sub
#End Region

#Region "表示制御(共通)"
    ''' <summary>
    ''' 申出種類に応じて、不要な項目を制御します。
    ''' </summary>
    ''' <remarks>申出書種類単位で制御を行います。</remarks>
    Private Sub SetDisplayControls(ByVal model As MoshidesyoModel)

        ' SYORYO shows the five structure and property panels and hides the process-number panel.
        ' The group box is made 1795 high to hold them, against 1195 for TEISEISAN.
        If _kind.Equals(Constants.KBN_11_SYORYO) Then
            PNL_KOZOUSHIKI.Visible = True
            PNL_SEIJYO.Visible = True
            PNL_SOSEI.Visible = True
            PNL_LOCNAME.Visible = True
            PNL_ENROLLMENT.Visible = True
            PNL_PROCESSNO.Visible = False

            GPB_MOU_DATE_INPUT.Height = 1795

            ' Each kind hides the other kind's label variant: SYORYO hides the T_ labels, and
            ' TEISEISAN hides the S_ labels.
            T_JIGYOBA_LBL.Visible = False
            T_SYOZAICHI_LBL.Visible = False

        ElseIf _kind.Equals(Constants.KBN_11_TEISEISAN) Then
            PNL_KOZOUSHIKI.Visible = False
            PNL_SEIJYO.Visible = False
            PNL_SOSEI.Visible = False
            PNL_LOCNAME.Visible = False
            PNL_ENROLLMENT.Visible = False
            PNL_PROCESSNO.Visible = True

            GPB_MOU_DATE_INPUT.Height = 1195

            S_JIGYOBA_LBL.Visible = False
            S_SYOZAICHI_LBL.Visible = False
            ' For TEISEISAN the site name and address are shown but cannot be edited. A kind
            ' matching neither constant changes nothing.
            JIGNAME.Enabled = False
            JIGADDRESS.Enabled = False
        End If

    End Sub
#End Region

#Region "画面情報をModelへセット"
    ''' <summary>
    ''' 画面情報をModelへセットします。
    ''' </summary>
    Private Sub SetModel(ByVal btnName As String)

        '社内NO
        modelMG008.ShanaiNo = SHANAINO.Text

        '申出方法
        If RDB_MOU_SEIZOU.Checked() Then
            ' If no radio is checked, Mohouhou keeps its earlier value. It must not be Nothing,
            ' because the import check below calls Equals on it.
            modelMG008.Mohouhou = Constants.KBN_02_MANUFACTURE
        ElseIf RDB_MOU_YUNYU.Checked() Then
            modelMG008.Mohouhou = Constants.KBN_02_IMPORT
        ElseIf RDB_MOU_SEIYU.Checked() Then
            modelMG008.Mohouhou = Constants.KBN_02_BOTH
        End If

        '第七号様式添付ファイルの使用済み受付No
        If YOTOADD_CHK.Checked Then
            ' The used reception number is stored only while YOTOADD_CHK is checked, and is
            ' cleared otherwise.
            modelMG008.YotoAddUkeNo = YOTOADD_UKENO.Text
        Else
            modelMG008.YotoAddUkeNo = String.Empty
        End If

        '申請者氏名
        modelMG008.ShanaiName = SHANAINAME.Text

        '事業場名・所在地
        If Not modelMG008.Mohouhou.Equals(Constants.KBN_02_IMPORT) Then
            ' The site name and address are kept for manufacture and for both methods. For import
            ' they are saved empty, whatever the text boxes hold.
            modelMG008.JigName = JIGNAME.Text
            modelMG008.JigAddress = JIGADDRESS.Text
        Else
            modelMG008.JigName = String.Empty
            modelMG008.JigAddress = String.Empty
        End If

        '物質名
        modelMG008.ButsuName = util.EscapeString(util.ConvertHalfwidthToFullwidth(BUTSUNAME.Text))

        'モル
        modelMG008.Mosryo = MOSRYO.Text

        '年度
        modelMG008.Nendo = NENDO.Text

        '用途情報
        Dim YotoAry As String(,) = New String(,) {
        {YOTOCODE_1.YotoCode1, YOTOCODE_1.YotoCode2, YOTOCODE_1.YotoCode3},
        {YOTOCODE_2.YotoCode1, YOTOCODE_2.YotoCode2, YOTOCODE_2.YotoCode3},
        {YOTOCODE_3.YotoCode1, YOTOCODE_3.YotoCode2, YOTOCODE_3.YotoCode3},
        {YOTOCODE_4.YotoCode1, YOTOCODE_4.YotoCode2, YOTOCODE_4.YotoCode3},
        {YOTOCODE_5.YotoCode1, YOTOCODE_5.YotoCode2, YOTOCODE_5.YotoCode3},
        {YOTOCODE_6.YotoCode1, YOTOCODE_6.YotoCode2, YOTOCODE_6.YotoCode3}}

        ' One list collects both the current use records and, later, the previous-year ones. The
        ' two sets are told apart by Oldflg, since each set numbers Rnbn from 1.
        Dim LastModelYoto As New List(Of MoshidesyoYotoModel)
        Dim seq As Integer = 1
        Dim YotoCodeCnt As Integer = 0

        ' This runs for rows 0 through 5, six in all. A row is kept if any of its three parts is
        ' non-empty, and seq rises only for kept rows. If rows 1 and 3 are filled, they are saved
        ' as Rnbn "1" and "2". Every part must be non-Nothing, because Length is read.
        Do
            '中規模コードが設定されている場合のみ、データとする
            If Not YotoAry(YotoCodeCnt, 0).Length = 0 OrElse
               Not YotoAry(YotoCodeCnt, 1).Length = 0 OrElse
               Not YotoAry(YotoCodeCnt, 2).Length = 0 Then
                '中規模コード
                Dim modelMoshiYot As New MoshidesyoYotoModel
                modelMoshiYot.Nengetsu = modelMG008.Nengetsu
                modelMoshiYot.Moshideno = MOSHIDENO.Text
                modelMoshiYot.Hojinno = _kaiCode
                modelMoshiYot.Moshidekind = _kind
                modelMoshiYot.Rnbn = seq.ToString
                ' The parts are joined without padding: "A", "B", "C" gives "ABC", while "A", "",
                ' "C" gives "AC".
                modelMoshiYot.Yotocode = YotoAry(YotoCodeCnt, 0) & YotoAry(YotoCodeCnt, 1) & YotoAry(YotoCodeCnt, 2)

                modelMoshiYot.Oldflg = "0"
                LastModelYoto.Add(modelMoshiYot)

                seq += 1
            End If
            ' This assigns the same list object on each pass, so the model ends up with every kept
            ' row.
            modelMG008.MoshidesyoModelYoto = LastModelYoto

            YotoCodeCnt += 1
        Loop While YotoCodeCnt <= 5

        '参考情報
        modelMG008.Sanko = SANKO.Text

        '裏書バイナリ
        If modelMG008.UragakiFile Is Nothing Then
            ' A missing endorsement binary is replaced with a zero-length array, so UragakiFile is
            ' never Nothing after saving.
            modelMG008.UragakiFile = New Byte(-1) {}
        End If

        ' When checked, the previous-year fields are copied and their use codes are appended with
        ' Oldflg "1". When unchecked, every previous-year field is cleared and the list holds only
        ' the current rows.
        If ZEN_KAJISSEKI.Checked Then
            '前回今年度実施
            modelMG008.ZenKajisseki = Constants.KBN_04_YES

            '前回申出方法
            If RDB_ZEN_MOU_SEIZOU.Checked Then
                ' As with the current method, no checked radio leaves ZenMohouhou unchanged.
                modelMG008.ZenMohouhou = Constants.KBN_02_MANUFACTURE
            ElseIf RDB_ZEN_MOU_YUNYU.Checked Then
                modelMG008.ZenMohouhou = Constants.KBN_02_IMPORT
            ElseIf RDB_ZEN_MOU_SEIYU.Checked Then
                modelMG008.ZenMohouhou = Constants.KBN_02_BOTH
            End If

            '前回受付番号
            modelMG008.ZenUkeNo = ZEN_UKENO.Text

            '前回取扱確認書
            modelMG008.ZenKakunin = ZEN_KAKUNIN.Text

            '前回取扱実績書
            modelMG008.ZenJisseki = ZEN_JISSEKI.Text

            '前回環境審査対象物取扱確認書
            modelMG008.ZenKankyoKakunin = ZEN_KANKYO_KAKUNIN.Text

            '前回環境審査対象物取扱実績書
            modelMG008.ZenKankyoJisseki = ZEN_KANKYO_JISSEKI.Text

            '前回用途情報
            Dim ZenYotoAry As String(,) = New String(,) {
                {ZEN_YOTOCODE_1.YotoCode1, ZEN_YOTOCODE_1.YotoCode2, ZEN_YOTOCODE_1.YotoCode3},
                {ZEN_YOTOCODE_2.YotoCode1, ZEN_YOTOCODE_2.YotoCode2, ZEN_YOTOCODE_2.YotoCode3},
                {ZEN_YOTOCODE_3.YotoCode1, ZEN_YOTOCODE_3.YotoCode2, ZEN_YOTOCODE_3.YotoCode3},
                {ZEN_YOTOCODE_4.YotoCode1, ZEN_YOTOCODE_4.YotoCode2, ZEN_YOTOCODE_4.YotoCode3},
                {ZEN_YOTOCODE_5.YotoCode1, ZEN_YOTOCODE_5.YotoCode2, ZEN_YOTOCODE_5.YotoCode3},
                {ZEN_YOTOCODE_6.YotoCode1, ZEN_YOTOCODE_6.YotoCode2, ZEN_YOTOCODE_6.YotoCode3}}


            ' The counters are reset so the previous-year rows get Rnbn from 1 again and scan all
            ' six slots.
            seq = 1
            YotoCodeCnt = 0

            Do
                '中規模コードが設定されている場合のみ、データとする
                If Not ZenYotoAry(YotoCodeCnt, 0).Length = 0 OrElse
                   Not ZenYotoAry(YotoCodeCnt, 1).Length = 0 OrElse
                   Not ZenYotoAry(YotoCodeCnt, 2).Length = 0 Then
                    '中規模コード
                    Dim modelMoshiYot As New MoshidesyoYotoModel
                    modelMoshiYot.Nengetsu = modelMG008.Nengetsu
                    modelMoshiYot.Moshideno = MOSHIDENO.Text
                    modelMoshiYot.Hojinno = _kaiCode
                    modelMoshiYot.Moshidekind = _kind
                    modelMoshiYot.Rnbn = seq.ToString
                    modelMoshiYot.Yotocode = ZenYotoAry(YotoCodeCnt, 0) & ZenYotoAry(YotoCodeCnt, 1) & ZenYotoAry(YotoCodeCnt, 2)
                    modelMoshiYot.Oldflg = "1"
                    LastModelYoto.Add(modelMoshiYot)

                    seq += 1
                End If
                YotoCodeCnt += 1
            Loop While YotoCodeCnt <= 5
            ' The list now holds the current rows with Oldflg "0", followed by the previous-year
            ' rows with Oldflg "1".
            modelMG008.MoshidesyoModelYoto = LastModelYoto
        Else
            '前回今年度実施
            modelMG008.ZenKajisseki = Constants.KBN_04_NO

            '前回申出方法
            modelMG008.ZenMohouhou = String.Empty

            '前回受付番号
            modelMG008.ZenUkeNo = String.Empty

            '前回取扱確認書
            modelMG008.ZenKakunin = String.Empty

            '前回取扱実績書
            modelMG008.ZenJisseki = String.Empty

            '前回環境審査対象物取扱確認書
            modelMG008.ZenKankyoKakunin = String.Empty

            '前回環境審査対象物取扱実績書
            modelMG008.ZenKankyoJisseki = String.Empty
        End If

        '状態フラグ
        If btnName.Equals(SAVE_BTN.Name) Then
            ' Only SAVE_BTN gives the temporary state. Any other button name, including
            ' TOUROKU_BTN, gives the registered state.
            modelMG008.JotaiFlg = Constants.KBN_03_TEMPORARILY
        Else
            modelMG008.JotaiFlg = Constants.KBN_03_REGISTED
        End If

        '製造または輸入の場合、申出書性状表と申出書成分表に記載される。

        If _kind = Constants.KBN_11_SYORYO Then
            '構造式
            modelMG008.MolFile = _molFile

            '性状
            modelMG008.Seijyo = util.EscapeString(SEIJYO.Text)

            '成分
            Dim LastModelSeibun As New List(Of MoshidesyoSeiModel)

            ' Rnbn comes from the grid row index, so a row dropped by CheckEmptyRow leaves a gap.
            ' If the second of three rows is dropped, "1" and "3" are saved. A Nothing cell
            ' becomes an empty string.
            For Each soseiRow As DataGridViewRow In SEIBUN.Rows
                Dim modelMoshiSei As New MoshidesyoSeiModel

                modelMoshiSei.Nengetsu = modelMG008.Nengetsu
                modelMoshiSei.MoshideNo = MOSHIDENO.Text
                modelMoshiSei.HojinNo = _kaiCode
                modelMoshiSei.Moshidekind = _kind
                modelMoshiSei.Rnbn = (soseiRow.Index + 1).ToString
                If soseiRow.Cells(COL_M_KANPOKOJI_NUM.Index).Value IsNot Nothing Then
                    modelMoshiSei.Kashinno = soseiRow.Cells(COL_M_KANPOKOJI_NUM.Index).Value.ToString
                Else
                    modelMoshiSei.Kashinno = String.Empty
                End If
                If soseiRow.Cells(COL_M_KANPOKOJI_NAME.Index).Value IsNot Nothing Then
                    modelMoshiSei.Kashinname = soseiRow.Cells(COL_M_KANPOKOJI_NAME.Index).Value.ToString
                Else
                    modelMoshiSei.Kashinname = String.Empty
                End If
                If soseiRow.Cells(COL_M_MINCONTENT.Index).Value IsNot Nothing Then
                    modelMoshiSei.Mincontent = soseiRow.Cells(COL_M_MINCONTENT.Index).Value.ToString
                Else
                    modelMoshiSei.Mincontent = String.Empty
                End If
                If soseiRow.Cells(COL_M_MAXCONTENT.Index).Value IsNot Nothing Then
                    modelMoshiSei.Maxcontent = soseiRow.Cells(COL_M_MAXCONTENT.Index).Value.ToString
                Else
                    modelMoshiSei.Maxcontent = String.Empty
                End If
                'VALUE説明未記入チェックを行う
                If soseiUtils.CheckEmptyRow(modelMoshiSei) Then
                    ' A row is kept only when CheckEmptyRow returns True.
                    LastModelSeibun.Add(modelMoshiSei)
                End If
                modelMG008.MoshidesyoModelSei = LastModelSeibun

            Next

            ' With no grid rows the loop never assigns, so the earlier component list would
            ' otherwise survive. Setting Nothing here makes an empty grid save no components.
            If SEIBUN.Rows.Count = 0 Then
                modelMG008.MoshidesyoModelSei = Nothing
            End If

            '附属機器(有効化装置）
            If Not modelMG008.Mohouhou.Equals(Constants.KBN_02_MANUFACTURE) Then
                ' The attached-device name is kept for import and for both methods, and is cleared
                ' for manufacture only.
                modelMG008.LocName = LOCNAME.Text
            Else
                modelMG008.LocName = String.Empty
            End If

            'ポリマー(資料添付あり⇒1　、資料添付なし⇒2)
            If RDB_POLYMER_EXISTS.Checked Then
                ' Each attachment radio is stored as "1" when the EXISTS option is checked and "2"
                ' otherwise, the coding SetGamen reads back.
                modelMG008.Polymer = "1"
            Else
                modelMG008.Polymer = "2"
            End If

            '主たる取引先、届出者(資料添付あり⇒1　、資料添付なし⇒2)
            If RDB_PRINCIPAL_EXISTS.Checked Then
                modelMG008.Principal = "1"
            Else
                modelMG008.Principal = "2"
            End If

            '材料の入手方法以降全て(資料添付あり⇒1　、資料添付なし⇒2)
            If RDB_MATERIAL_EXISTS.Checked Then
                modelMG008.Material = "1"
            Else
                modelMG008.Material = "2"
            End If

            ' Only one kind's fields survive a save: SYORYO clears the process number, and every
            ' other kind clears all the SYORYO-only fields.
            modelMG008.ProcessNo = String.Empty
        Else
            'モル構造式
            modelMG008.MolFile = String.Empty
            '性状
            modelMG008.Seijyo = String.Empty
            '附属機器(有効化装置）
            modelMG008.LocName = String.Empty
            'ポリマー(資料添付あり⇒1　、資料添付なし⇒2)
            modelMG008.Polymer = String.Empty
            '主たる取引先、届出者(資料添付あり⇒1　、資料添付なし⇒2)
            modelMG008.Principal = String.Empty
            '材料の入手方法以降全て(資料添付あり⇒1　、資料添付なし⇒2)
            modelMG008.Material = String.Empty
            '工程番号
            modelMG008.ProcessNo = PROCESSNO.ProcessNo
        End If

        ' 受付番号取得 ※登録ボタン押下時
        If AppStorage.kengen = Constants.KBN_01_SUPERVISOR AndAlso btnName.Equals(TOUROKU_BTN.Name) Then
            ' A reception number is requested only for a supervisor pressing TOUROKU_BTN. Every
            ' other save clears UkeNo.
            businessMG008.GetUkeNo(modelMG008)
        Else
            modelMG008.UkeNo = String.Empty
        End If

    End Sub
#End Region

    ''' <summary>
    ''' マウスポインタ進入処理
    ''' </summary>
    ''' <remarks>フォームにフォーカスを当てます。</remarks>
    Private Sub MG008_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' Selecting the form on mouse entry gives it focus, so wheel events reach MG008_MouseWheel
        ' instead of a child control.
        Me.Select()
    End Sub

    ''' <summary>
    ''' マウスホイール処理
    ''' </summary>
    Private Sub MG008_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        ' Deltas under 60 are ignored. One notch (Delta 120) moves two SmallChange steps, and
        ' upward rotation scrolls up.
        If Math.Abs(e.Delta) >= 60.0 Then
            With Me.Panel1
                Dim maxvalue As Integer
                Dim newvalue As Integer
                With .VerticalScroll
                    ' This is the largest Value a scroll bar can reach. Maximum 1000 and
                    ' LargeChange 200 give 801.
                    maxvalue = 1 + .Maximum - .LargeChange
                    ' With SmallChange 10 and Value 100, a Delta of 120 gives 100 - 2*10 = 80. The
                    ' result is then clamped between Minimum and maxvalue.
                    newvalue = CInt(-(e.Delta / 60.0) * .SmallChange) + .Value
                    newvalue = Math.Min(Math.Max(newvalue, .Minimum), maxvalue)
                End With
                ' AutoScrollPosition takes a positive offset here, and setting it moves Panel1 to
                ' the clamped position.
                .AutoScrollPosition = New System.Drawing.Point(0, newvalue)
            End With
        End If
    End Sub
    ''' <summary>
    ''' ファイル一覧ボタンのFileがある場合ImportとDeleteから削除する。
    ''' </summary>
    Private Sub SetButtonControl()
        '**********構造式属性__ボタン制御**********
        '構造式
        If KOZOUSHIKI_PIC.ImageLocation IsNot Nothing Then
            ' A structure image takes priority over a sub-file: it enables delete and view and
            ' blocks a sub-file import. A sub-file name blocks the mol buttons and enables its own
            ' delete. With neither, no button changes.
            MOLFILE_DELETE_BTN.Enabled = True
            ALL_VIEW_BTN.Enabled = True
            FILE_IMPORT_BTN.Enabled = False
        ElseIf SUBFILE_FILE.Text.Length > 0 Then
            MOLFILE_IMPORT_BTN.Enabled = False
            MOLFILE_DELETE_BTN.Enabled = False
            ALL_VIEW_BTN.Enabled = False
            FILE_DELETE_BTN.Enabled = True
        End If
        '用途一覧表PDF
        If YOTO_FILE.Text.Length > 0 Then
            ' These branches only ever enable a delete button. A button already enabled stays
            ' enabled even when the name is empty.
            YOTO_DEL_BTN.Enabled = True
        End If
        '裏書
        If URAGAKI_FILE.Text.Length > 0 Then
            URAGAKI_DEL_BTN.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ポリマーと材料の入手方法以降全てが共に資料添付ありの場合、エラーとします。
    ''' </summary>
    Private Function PolymerMaterialCheck(ByRef msg As StringBuilder) As Boolean

        ' Both EXISTS radios checked is rejected: message MGE035 is appended to msg and False is
        ' returned. Every other combination returns True and leaves msg untouched.
        If Me.RDB_POLYMER_EXISTS.Checked = True AndAlso Me.RDB_MATERIAL_EXISTS.Checked = True Then
            msg.AppendLine(util.GetMessage("MGE035"))

            Return False

        End If

        Return True

    End Function

End Class
