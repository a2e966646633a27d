' Shows one stored application record as a read-only form, with handlers to preview the item name,
' enlarge the structure image, save and open attached PDFs, return, and scroll by mouse wheel. The
' caller sets the write-only properties before the form loads, because only the load routine reads
' their backing fields. The load, button and link handlers each pass a Proc_ routine and their own
' method name to the base DoProc; the mouse wheel handler does not. Loading copies the parameters
' into modelMG011 and fills it through businessMG011.GetMoshidesyo. It then runs
' SetDisplayControls, SetGamen and SetControl in that order, and later link clicks read their PDF
' bytes from the same model.
Imports System.IO
Imports Common

Partial Public Class MG011
    Inherits OfferBaseLargeForm

    ''' <summary>
    ''' Backing accessor for __kind. The public Kind setter writes through it, and Proc_MG011_Load,
    ''' SetGamen and SetDisplayControls read it to pick between the two layouts.
    ''' </summary>
    Private Property _kind() As String
        Get
            Return __kind
        End Get
        Set(ByVal Value As String)
            __kind = Value
        End Set
    End Property


    ''' <summary>
    ''' Input parameters that are only written from outside. Their fields are read once in
    ''' Proc_MG011_Load, so a value set after the form has loaded has no effect.
    ''' </summary>
    Public WriteOnly Property MoshideNoParam As String
        Set(value As String)
            _moshideNoParam = value
        End Set
    End Property

    Public WriteOnly Property Year As String
        Set(value As String)
            _year = value
        End Set
    End Property

    Public WriteOnly Property Month As String
        Set(value As String)
            _month = value
        End Set
    End Property

    Public WriteOnly Property KaishaCode As String
        Set(value As String)
            _kaishaCode = value
        End Set
    End Property

    Public WriteOnly Property Kind As String
        Set(value As String)
            _kind = value
        End Set
    End Property

    ''' <summary>初期表示</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub MG011_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_MG011_Load

        ' Every button and link handler below follows this same pattern: the real work is in the
        ' matching Proc_ routine, and the handler's own name is passed along with it.
        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>プレビュー_ボタン</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub PREVIEW_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PREVIEW_BTN.Click

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_PREVIEW_BTN_Click

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>全体ビュー</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub ALL_VIEW_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ALL_VIEW_BTN.Click

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_ALL_VIEW_BTN_Click

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>裏書LINK</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub URAGAKI_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles URAGAKI_FILE.LinkClicked

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_URAGAKI_FILE_LinkClicked

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>副紙</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub SUBFILE_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles SUBFILE_FILE.LinkClicked

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_SUBFILE_FILE_LinkClicked

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>用途証明 LINK</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub YOTO_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles YOTO_FILE.LinkClicked

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_YOTO_FILE_LinkClicked

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>戻る</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub RTN_BTN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RTN_BTN.Click

        Dim _param As OfferBaseForm.ProcDelegate
        _param = AddressOf Proc_RTN_BTN_Click

        MyBase.DoProc(_param,
                  sender,
                  e,
                  System.Reflection.MethodBase.GetCurrentMethod.Name)
    End Sub

    ''' <summary>初期表示</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_MG011_Load(ByVal sender As Object, ByVal e As EventArgs)
        'PG-ID
        AppStorage.pgid = "MG011"
        ' GetMoshidesyo takes the model that carries these keys, and the fields SetGamen reads
        ' later come from that same model instance.
        modelMG011.MoshideNo = _moshideNoParam
        modelMG011.SyoriYear = _year
        modelMG011.SyoriMonth = _month
        modelMG011.KaiCode = _kaishaCode
        modelMG011.MoshideKind = _kind
        ' The window title is adjusted according to the application kind.
        Me.Text = util.TitleOfMoshideKind(Me.Text, _kind)
        ' 入力された出願番号の世代履歴を含む最新の履歴No.を取得する
        If Not businessMG011.GetMoshidesyo(modelMG011) Then
            ' When the record cannot be read, a warning is shown and the form closes. The return
            ' keeps the display setup below from running on an unfilled model.
            util.ShowPopupWarnigMessage(
                util.GetMessage("MGE024"),
                System.Reflection.MethodBase.GetCurrentMethod.Name)
            Me.Close()
            Return
        End If

        '【制限事項】制限対象の画面項目を入力不可にする
        SetDisplayControls()
        '値の設定
        SetGamen()
        ' SetGamen checks the radio buttons and checkbox from the model first, and SetControl
        ' disables them afterwards, so the values still show but cannot be changed.
        ' SetDisplayControls runs before both so the layout for the kind is in place.
        SetControl()
        '初期フォーカス設定
        Me.SHANAINO.Select()
    End Sub

    ''' <summary>物品名プレビュー</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_PREVIEW_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' 物品名プレビュー
        Utils.ConvertSpecialString(Me.BUTSUNAME, Me.BUTSUNAME_P)

    End Sub

    ''' <summary>全体ビュー</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_ALL_VIEW_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)

        '全体ビュー
        Using _f As New MG009
            ' The image currently shown in the structure picture box is handed to MG009, which is
            ' shown modally. The Using block disposes that form once the dialog closes.
            _f.Img = Me.KOZOUSHIKI_PIC.Image
            _f.ShowDialog()
        End Using

    End Sub

    ''' <summary>裏書LINK</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_URAGAKI_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs)

        ' The suggested file name is the link's own text, which SetGamen builds as a letter
        ' prefix, the application number and ".pdf". An empty result is treated as cancel.
        Dim _filePath As String = DialogUtils.ShowSaveFileDialog(Me.URAGAKI_FILE.Text, "PDF|*.pdf")

        ' キャンセル時は処理なし
        If String.IsNullOrEmpty(_filePath) Then
            Return
        End If

        Try

            '保存
            Dim _fileStream As New FileStream(_filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)

            ' The stream is closed before the file is opened, so every byte is on disk before the
            ' associated viewer opens the file.
            Using (_fileStream)
                ' The whole endorsement byte array held in the model is written to the chosen
                ' file, and FileMode.Create replaces any existing file.
                _fileStream.Write(modelMG011.UragakiFile, 0, modelMG011.UragakiFile.Length)
            End Using

            'ファイルを開く
            Common.Utils.OpenWithDefaultApplication(_filePath)

        Catch _ex As Exception
            ' Any failure while creating, writing or opening the file is replaced by a
            ' BusinessException carrying message MGE009, and the original exception is not passed
            ' on.
            Throw New BusinessException(util.GetMessage("MGE009"))
        End Try

    End Sub

    ''' <summary>副紙</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_SUBFILE_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs)

        ' Works the same way as the endorsement link, but saves the sub-sheet bytes.
        Dim _filePath As String = DialogUtils.ShowSaveFileDialog(Me.SUBFILE_FILE.Text, "PDF|*.pdf")

        ' キャンセル時は処理なし
        If String.IsNullOrEmpty(_filePath) Then
            Return
        End If

        Try

            '保存
            Dim _fileStream As New FileStream(_filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)

            Using (_fileStream)
                ' Writes the full sub-sheet byte array, which is loaded into the model only by
                ' GetMoshidesyo.
                _fileStream.Write(modelMG011.SubFileBynary, 0, modelMG011.SubFileBynary.Length)
            End Using

            'ファイルを開く
            Common.Utils.OpenWithDefaultApplication(_filePath)

        Catch _ex As Exception
            Throw New BusinessException(util.GetMessage("MGE009"))
        End Try

    End Sub

    ''' <summary>用途証明 LINK</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_YOTO_FILE_LinkClicked(ByVal sender As Object, ByVal e As EventArgs)

        ' Works the same way as the endorsement link, but saves the use-certificate bytes.
        Dim _filePath As String = DialogUtils.ShowSaveFileDialog(Me.YOTO_FILE.Text, "PDF|*.pdf")

        ' キャンセル時は処理なし
        If String.IsNullOrEmpty(_filePath) Then
            Return
        End If

        Try

            '保存
            Dim _fileStream As New FileStream(_filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)

            Using (_fileStream)
                ' Writes the full use-certificate byte array from the model.
                _fileStream.Write(modelMG011.YotoProofBynary, 0, modelMG011.YotoProofBynary.Length)
            End Using

            'ファイルを開く
            Common.Utils.OpenWithDefaultApplication(_filePath)

        Catch _ex As Exception
            Throw New BusinessException(util.GetMessage("MGE009"))
        End Try

    End Sub

    ''' <summary>戻る</summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">EventArgs</param>
    Private Sub Proc_RTN_BTN_Click(ByVal sender As Object, ByVal e As EventArgs)
        'tmpディレクトリを削除する
        util.tmpDelete()
        ' The tmp directory is removed before the form closes.
        Me.Close()
    End Sub

    ''' <summary>統合画面パラメータの設定</summary>
    Private Sub SetGamen()
        '申請者情報
        '出願・整理番号
        MOSHIDENO.Text = modelMG011.MoshideNo
        '社内整理番号
        SHANAINO.Text = modelMG011.ShanaiNo
        '出願報告状況
        MOU_STATUS.Text = modelMG011.MouStatus
        '受付番号
        If Not modelMG011.UkeNo Is Nothing AndAlso modelMG011.UkeNo.Length = 19 Then
            ' Only a receipt number of exactly 19 characters is split. For "ABCDEFGHIJKLMNOPQRS",
            ' the upper box gets "ABCDEFGHIJKLMNO" (15 characters) and the lower box gets "PQRS".
            ' Any other length, or Nothing, leaves both boxes blank.
            UPPER_UKENO.Text = modelMG011.UkeNo.Substring(0, 15)
            LOWER_UKENO.Text = modelMG011.UkeNo.Substring(15, 4)
        End If
        '出願方法
        If modelMG011.Mohouhou.Equals(Constants.KBN_02_MANUFACTURE) = True Then
            RDB_MOU_SEIZOU.Checked = True
        ElseIf modelMG011.Mohouhou.Equals(Constants.KBN_02_IMPORT) = True Then
            RDB_MOU_YUNYU.Checked = True
        ElseIf modelMG011.Mohouhou.Equals(Constants.KBN_02_BOTH) = True Then
            RDB_MOU_SEIYU.Checked = True
        End If
        '所属部署
        BUSHO.Text = modelMG011.Busho
        '氏名
        SHIMEI.Text = modelMG011.Shimei
        'メールアドレス
        MAIL.Text = modelMG011.Mail
        'TEL
        TEL.Text = modelMG011.Tel
        'FAX
        FAXNO.Text = modelMG011.FaxNo
        '用途追加受付番号
        YOTOADD_UKENO.Text = modelMG011.YotoAddUkeNo
        '用途追加受付番号がある場合はチェックを付ける
        If String.IsNullOrEmpty(YOTOADD_UKENO.Text) = False Then
            ' The checkbox only reflects whether a use-addition receipt number exists.
            YOTOADD_CHK.Checked = True
        End If
        '権利者
        '社内名
        SHANAINAME.Text = modelMG011.ShanaiName
        '法人名
        HOJINNAME.Text = modelMG011.HojinName

        '事業場
        JIGNAME.Text = modelMG011.JigName
        JIGADDRESS.Text = modelMG011.JigAddress

        '物品関連情報
        '物品名
        BUTSUNAME.Text = util.UnEscapeString(modelMG011.ButsuName)
        '物品名プレビュー
        Utils.ConvertSpecialString(Me.BUTSUNAME, Me.BUTSUNAME_P)
        SEIJYO.Text = util.UnEscapeString(modelMG011.Seijyo)
        MOSRYO.Text = modelMG011.Mosryo
        '年度
        NENDO.Text = modelMG011.Nendo
        '裏書
        If modelMG011.UragakiFile IsNot Nothing Then
            ' The link text doubles as the default save name. For application number "123" it
            ' reads "u123.pdf". It is set only when the model holds endorsement bytes.
            URAGAKI_FILE.Text = "u" + modelMG011.MoshideNo + ".pdf"
        End If
        ' 用途証明
        If modelMG011.YotoProofBynary IsNot Nothing Then
            YOTO_FILE.Text = "y" + modelMG011.MoshideNo + ".pdf"
        End If

        '前回の試験・確認
        SANKO.Text = modelMG011.Sanko
        'チェック
        If modelMG011.ZenKajisseki.Equals(Constants.KBN_04_YES) = True Then
            ZEN_KAJISSEKI.Checked = True
        End If
        '方法
        If modelMG011.ZenMohouhou.Equals(Constants.KBN_02_MANUFACTURE) = True Then
            RDB_ZEN_MOU_SEIZOU.Checked = True
        ElseIf modelMG011.ZenMohouhou.Equals(Constants.KBN_02_IMPORT) = True Then
            RDB_ZEN_MOU_YUNYU.Checked = True
        ElseIf modelMG011.ZenMohouhou.Equals(Constants.KBN_02_BOTH) = True Then
            RDB_ZEN_MOU_SEIYU.Checked = True
        End If
        '受付No
        ZEN_UKENO.Text = modelMG011.ZenUkeNo
        '試験・確認
        ZEN_KAKUNIN.Text = modelMG011.ZenKakunin
        '実績
        ZEN_JISSEKI.Text = modelMG011.ZenJisseki
        '下地調査結果
        ZEN_KANKYO_KAKUNIN.Text = modelMG011.ZenKankyoKakunin
        '下地調査用途
        ZEN_KANKYO_JISSEKI.Text = modelMG011.ZenKankyoJisseki

        '裏書
        If modelMG011.UragakiFile IsNot Nothing Then
            URAGAKI_FILE.Text = "u" + modelMG011.MoshideNo + ".pdf"
        End If
        ' 用途証明
        If modelMG011.YotoProofBynary IsNot Nothing Then
            YOTO_FILE.Text = "y" + modelMG011.MoshideNo + ".pdf"
        End If
        '用途コードからモデルの内容をセット

        Dim _yotoCodeInputControls As New List(Of YotoCodeInputControl)

        _yotoCodeInputControls.Add(YOTOCODE_1)
        _yotoCodeInputControls.Add(YOTOCODE_2)
        _yotoCodeInputControls.Add(YOTOCODE_3)
        _yotoCodeInputControls.Add(YOTOCODE_4)
        _yotoCodeInputControls.Add(YOTOCODE_5)
        _yotoCodeInputControls.Add(YOTOCODE_6)

        Dim count As Integer = 0
        If modelMG011.MoshidesyoModelYoto IsNot Nothing Then
            ' Each use entry fills the next of the six controls in order, and its first three
            ' characters go one per field. For example, "A12" gives "A", "1" and "2". This assumes
            ' no more than six entries and codes of at least three characters.
            For Each cls In modelMG011.MoshidesyoModelYoto
                _yotoCodeInputControls(count).YotoCode1 = cls.Yotocode.Substring(0, 1)
                _yotoCodeInputControls(count).YotoCode2 = cls.Yotocode.Substring(1, 1)
                _yotoCodeInputControls(count).YotoCode3 = cls.Yotocode.Substring(2, 1)
                count += 1
            Next
        Else
            ' With no use entries and no use-certificate file, the form marks the use as unknown.
            If String.IsNullOrEmpty(YOTO_FILE.Text) Then
                YOTOUNKNOWN_CHK.Checked = True
            End If
        End If


        ' The list is rebuilt with the previous-application controls so the same fill logic can be
        ' used for ZenMoshidesyoModelYoto.
        _yotoCodeInputControls = New List(Of YotoCodeInputControl)

        _yotoCodeInputControls.Add(ZEN_YOTOCODE_1)
        _yotoCodeInputControls.Add(ZEN_YOTOCODE_2)
        _yotoCodeInputControls.Add(ZEN_YOTOCODE_3)
        _yotoCodeInputControls.Add(ZEN_YOTOCODE_4)
        _yotoCodeInputControls.Add(ZEN_YOTOCODE_5)
        _yotoCodeInputControls.Add(ZEN_YOTOCODE_6)

        count = 0
        If modelMG011.ZenMoshidesyoModelYoto IsNot Nothing Then
            For Each cls In modelMG011.ZenMoshidesyoModelYoto
                _yotoCodeInputControls(count).YotoCode1 = cls.Yotocode.Substring(0, 1)
                _yotoCodeInputControls(count).YotoCode2 = cls.Yotocode.Substring(1, 1)
                _yotoCodeInputControls(count).YotoCode3 = cls.Yotocode.Substring(2, 1)
                count += 1
            Next
        End If

        ' Only the SYORYO kind shows the structure image, sub-sheet, component grid, location and
        ' registration flags. Every other kind sets only the process number.
        If _kind = Constants.KBN_11_SYORYO Then

            KOZOUSHIKI_PIC.SizeMode = PictureBoxSizeMode.Zoom


            ' ImageLocation makes the PictureBox load the image from the path held in MolFilePict,
            ' and Zoom keeps its aspect ratio inside the box.
            KOZOUSHIKI_PIC.ImageLocation = modelMG011.MolFilePict

            ' 副紙
            If modelMG011.SubFileBynary IsNot Nothing Then
                SUBFILE_FILE.Text = "s" + modelMG011.MoshideNo + ".pdf"
            End If
            SEIJYO.Text = util.UnEscapeString(modelMG011.Seijyo)

            If modelMG011.MoshidesyoModelSei IsNot Nothing Then
                For Each cls In modelMG011.MoshidesyoModelSei
                    ' Each component becomes one grid row: number, name, minimum and maximum
                    ' content, and an empty fifth column.
                    Dim row As String() = New String() {cls.Kashinno, cls.Kashinname, cls.Mincontent, cls.Maxcontent, String.Empty}
                    SEIBUN.Rows.Add(row)
                Next
            End If

            LOCNAME.Text = modelMG011.LocName


            ' A flag counts as present only when it is exactly "1". Calling Equals on the literal
            ' avoids an error when the model value is Nothing.
            If "1".Equals(modelMG011.Polymer) Then
                RDB_POLYMER_EXISTS.Checked = True
            End If

            If "1".Equals(modelMG011.Principal) Then
                RDB_PRINCIPAL_EXISTS.Checked = True
            End If

            If "1".Equals(modelMG011.Material) Then
                RDB_MATERIAL_EXISTS.Checked = True
            End If
        Else
            PROCESSNO.ProcessNo = modelMG011.ProcessNo
        End If

    End Sub

    ''' <summary>コントロール</summary>
    Private Sub SetControl()
        ' These controls show stored choices but are disabled so the screen stays read-only, and
        ' the text-formatting buttons are disabled for the same reason.
        RDB_MOU_SEIYU.Enabled = False
        RDB_MOU_SEIZOU.Enabled = False
        RDB_MOU_YUNYU.Enabled = False
        RDB_ZEN_MOU_SEIYU.Enabled = False
        RDB_ZEN_MOU_SEIZOU.Enabled = False
        RDB_ZEN_MOU_YUNYU.Enabled = False
        ZEN_KAJISSEKI.Enabled = False

        UETSUKI_BTN.Enabled = False
        SHITATSHUKI_BTN.Enabled = False
        ROMAN_BTN.Enabled = False
        ITALIC_BTN.Enabled = False

        '項目制御
        'モデルに保持している構造式ファイルが取得できた場合、全体ビュー（詳細画面参照）を操作可能にする
        ' MolFile = String.Empty leaves an empty array (not Nothing) when no mol file is stored.
        If modelMG011.MolFileBynary IsNot Nothing AndAlso modelMG011.MolFileBynary.Length > 0 Then
            ' The full-view button is enabled only when the mol bytes are present and not empty.
            ' Otherwise its enabled state is left as it was.
            ALL_VIEW_BTN.Enabled = True
        End If

    End Sub

    Private Sub SetDisplayControls()

        ' Users with the KBN_01_PERSON authority do not see the receipt number fields.
        If AppStorage.kengen = Constants.KBN_01_PERSON Then
            Me.UKENO.Visible = False
            Me.UPPER_UKENO.Visible = False
            Me.LOWER_UKENO.Visible = False
        End If

        ' The two kinds show opposite sets of panels, and each resizes the group box to fit: 1795
        ' for SYORYO and 1195 for TEISEISAN. Any other kind leaves the layout unchanged.
        If _kind.Equals(Constants.KBN_11_SYORYO) Then
            PNL_KOZOUSHIKI.Visible = True
            PNL_SEIJYO.Visible = True
            PNL_SOSEI.Visible = True
            PNL_LOCNAME.Visible = True
            PNL_ENROLLMENT.Visible = True
            PNL_PROCESSNO.Visible = False

            GPB_MOU_DATE_SAYS.Height = 1795
            Me.T_JIGYOBA_LBL.Visible = False
            Me.T_SYOZAICHI_LBL.Visible = False
        ElseIf _kind.Equals(Constants.KBN_11_TEISEISAN) Then
            PNL_KOZOUSHIKI.Visible = False
            PNL_SEIJYO.Visible = False
            PNL_SOSEI.Visible = False
            PNL_LOCNAME.Visible = False
            PNL_ENROLLMENT.Visible = False
            PNL_PROCESSNO.Visible = True

            GPB_MOU_DATE_SAYS.Height = 1195

            Me.S_JIGYOBA_LBL.Visible = False
            Me.S_SYOZAICHI_LBL.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Scrolls Panel1 whenever the mouse wheel turns over the form. Deltas smaller than 60 in
    ''' either direction are ignored.
    ''' </summary>
    Private Sub MG008_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If Math.Abs(e.Delta) >= 60 Then
            With Me.Panel1.VerticalScroll
                ' The largest position that can be reached is one more than Maximum minus
                ' LargeChange, which is the usual limit for a scrollbar whose thumb spans one
                ' page.
                Dim max As Integer = 1 + .Maximum - .LargeChange
                ' Every 60 units of delta move one SmallChange, and turning the wheel toward the
                ' user moves the view down. For example, a Delta of 120 with a SmallChange of 10
                ' gives -20, which scrolls up by 20.
                Dim val As Integer = CInt(-(e.Delta / 60) * .SmallChange)
                ' The new position is clamped between Minimum and the computed maximum. For
                ' example, a Value of 5 plus -20 becomes Minimum.
                Dim newValue As Integer = Math.Min(Math.Max(.Value + val, .Minimum), max)

                ' AutoScrollPosition takes a positive y here, even though reading it back returns
                ' negative coordinates.
                Me.Panel1.AutoScrollPosition = New Point(0, newValue)
            End With
        End If
    End Sub


End Class
