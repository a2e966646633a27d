Imports System.Drawing
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Windows.Forms
Imports Common
Imports OfferSystem.Offer.DataAccess

''' <summary>MG004–MG007: companies, staff and the initial-settings export.</summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test starts on its own empty database.
    ''' </summary>
    Private ReadOnly db As New TestDb
    Private Const Known As String = "7999901000001"   ' in mdb\HojinInfo.csv
    ''' <summary>
    ''' Other has a valid check digit but no entry in the file, so format checks accept it while the
    ''' lookup returns HOJIN_INFO_NO.
    ''' </summary>
    Private Const Other As String = "7123456789012"   ' valid check digit, not in the file

    Public Sub Dispose() Implements IDisposable.Dispose
        db.Dispose()
    End Sub

    ''' <summary>
    ''' Every field the company checks require is filled, and the return-address company name
    ''' repeats name.
    ''' </summary>
    Private Shared Function Company(no As String, name As String) As MG005Model
        Return New MG005Model With {.kaicode = no, .hojinname = name, .daishimei = "代表　一郎", .yakusyoku = "代表取締役",
            .address = "東京都港区１－２", .henYubinno = "105-0001", .henAddress = "東京都港区１－２", .henHojinname = name,
            .henBusho = "総務部", .henTanto = "窓口　二郎"}
    End Function

    ''' <summary>
    ''' Password and confirmation always match. Each company number given becomes one staff–company
    ''' link.
    ''' </summary>
    Private Shared Function Staff(code As String, kengen As String, ParamArray companies As String()) As MG006Model
        Return New MG006Model With {.TantoCode = code, .Password = "pw" & code, .PasswordKakunin = "pw" & code, .Busho = "研究部",
            .Shimei = "担当" & code, .Tel = "03-1234-5678", .Mail = "t" & code & "@example.jp", .Kengen = kengen,
            .SelectMoshidesya = companies.ToList}
    End Function

    ''' <summary>One T1 row (低生産量) with T7/T8 children, a structure image and a back-page PDF.</summary>
    Private Sub AddApplication(no As String, moshideno As String, ukeno As String, soshinflg As String)
        ' A 4×4 PNG is written into memory and stored as the structure image. Only its bytes are
        ' used, through ToArray.
        Dim png As New MemoryStream
        Using bmp As New Bitmap(4, 4)
            bmp.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' TestDb.Execute binds the values to @P0 through @P7 in order. The two Byte() values
        ' become binary parameters, and YOTOADD_UKENO is a fixed literal that the export test
        ' looks for after import.
        db.Execute("INSERT INTO T1_MOSHIDESYO (NENGETSU, MOSHIDENO, HOJINNO, MOSHIDEKIND, TANTOCODE, SYANAINO, UKENO, SOSHINFLG, DELFLG, KOUZOFILE, URAGAKI, YOTOADD_UKENO) " &
             "VALUES ('202604', @P0, @P1, @P2, '0001', 'S001', @P3, @P4, @P5, @P6, @P7, '1111111111111250007')",
             moshideno, no, Constants.KBN_11_TEISEISAN, ukeno, soshinflg, Constants.KBN_07_NOT_DELETE, png.ToArray, Encoding.ASCII.GetBytes("%PDF-1.4 test"))
        ' Each child row repeats the parent's four key columns, so a number change has to reach
        ' these rows too.
        db.Execute("INSERT INTO T7_MOSHIDESEIBUN (NENGETSU, MOSHIDENO, HOJINNO, MOSHIDEKIND, RNBN, KASHINNAME) VALUES ('202604', @P0, @P1, @P2, 1, '成分')",
             moshideno, no, Constants.KBN_11_TEISEISAN)
        db.Execute("INSERT INTO T8_MOSHIDEYOTO (NENGETSU, MOSHIDENO, HOJINNO, MOSHIDEKIND, RNBN, OLDFLG, YOTOCODE) VALUES ('202604', @P0, @P1, @P2, 1, '0', '101')",
             moshideno, no, Constants.KBN_11_TEISEISAN)
    End Sub

    Private Shared Function Box(form As Form, name As String) As Control
        ' The search includes nested containers. An unknown name throws because the result array
        ' is empty.
        Return form.Controls.Find(name, True)(0)
    End Function

    ' ---- one test per job ----

    <Fact>
    Public Sub RegisterCompanyWritesM1()
        Dim b As New MG005Business
        ' In TOUROKU mode, True means the number is already taken.
        Assert.False(b.CheckExistData(Known, "TOUROKU"))
        Assert.True(b.InsMoshidesya(Company(Known, "見本化学")))
        Assert.True(b.CheckExistData(Known, "TOUROKU"))
        Dim list As DataTable = b.GetMoshidesyaList()
        Assert.Equal("見本化学", list.Rows(0)("M_HOJINNAME"))
        Assert.Equal("窓口　二郎", list.Rows(0)("M_HEN_TANTO"))
    End Sub

    <Fact>
    Public Sub ChangingTheNumberCarriesIntoM3T1T7T8()
        Dim b As New MG005Business
        b.InsMoshidesya(Company(Known, "見本化学"))
        ' The supervisor is linked to Known through M3, so the number change must also move this
        ' link.
        Call New MG006Business().InsTantoInfo(Staff("0001", Constants.KBN_01_SUPERVISOR, Known))
        AddApplication(Known, "00010001", Known & "260001", Constants.KBN_05_UNSENT)
        ' Both applications belong to the same company, but one is unsent and one is sent, which
        ' decides below whether UKENO changes.
        AddApplication(Known, "00010002", Known & "260002", Constants.KBN_05_SENT)

        Dim m As MG005Model = Company(Other, "見本化学（新）")
        ' keyKaicode holds the current number to find the row, and kaicode holds the replacement.
        m.keyKaicode = Known
        ' False lets the update go ahead. The deleted-company test shows it becomes True once the
        ' row has DELFLG set.
        Assert.False(b.CheckUpdate(Known))
        Assert.True(b.UpdMoshidesya(m))

        Assert.Equal("見本化学（新）", db.Scalar("SELECT HOJINNAME FROM M1_MOSHIDESYA WHERE HOJINNO = '" & Other & "'"))
        ' The row is renumbered rather than copied, so nothing is left under the old number.
        Assert.Equal(0L, db.Scalar("SELECT COUNT(*) FROM M1_MOSHIDESYA WHERE HOJINNO = '" & Known & "'"))
        Assert.Equal(Other, db.Scalar("SELECT HOJINNO FROM M3_TANTOMOUSHIDE"))
        ' The unsent application's UKENO is rebuilt with the new number. The sent one keeps its
        ' old UKENO, although its HOJINNO changes.
        Assert.Equal(Other & "260001", db.Scalar("SELECT UKENO FROM T1_MOSHIDESYO WHERE MOSHIDENO = '00010001' AND HOJINNO = '" & Other & "'"))
        Assert.Equal(Known & "260002", db.Scalar("SELECT UKENO FROM T1_MOSHIDESYO WHERE MOSHIDENO = '00010002' AND HOJINNO = '" & Other & "'"))
        ' Two rows are expected, because each of the two applications had one child row and both
        ' moved.
        Assert.Equal(2L, db.Scalar("SELECT COUNT(*) FROM T7_MOSHIDESEIBUN WHERE HOJINNO = '" & Other & "'"))
        Assert.Equal(2L, db.Scalar("SELECT COUNT(*) FROM T8_MOSHIDEYOTO WHERE HOJINNO = '" & Other & "'"))
    End Sub

    <Fact>
    Public Sub HojinInfoFillsAKnownNumberAndRefusesOthers()
        Dim model As New HojinInfoModel
        Assert.Equal(HojinInfo.GET_INFO_RESULT.SUCCESS, HojinInfo.GetHonjinInfo(Known, model, True))
        Assert.Equal("株式会社見本化学", model.HojinName)
        Assert.Equal("代表取締役", model.Yakusyoku)
        Assert.Equal("見本　太郎", model.DaiShimei)
        Assert.StartsWith("東京都", model.Address)
        ' A number with a valid check digit that is not in the file gives HOJIN_INFO_NO.
        Assert.Equal(HojinInfo.GET_INFO_RESULT.HOJIN_INFO_NO, HojinInfo.GetHonjinInfo(Other, New HojinInfoModel, True))
        ' A 13-digit number that fails the check and an 8-digit number both give HOJIN_INFO_FORM.
        Assert.Equal(HojinInfo.GET_INFO_RESULT.HOJIN_INFO_FORM, HojinInfo.GetHonjinInfo("1234567890123", New HojinInfoModel, True))
        Assert.Equal(HojinInfo.GET_INFO_RESULT.HOJIN_INFO_FORM, HojinInfo.GetHonjinInfo("79999010", New HojinInfoModel, True))
    End Sub

    <Fact>
    Public Sub StaffRegisterModifyDelete()
        Dim m5 As New MG005Business
        m5.InsMoshidesya(Company(Known, "見本化学"))
        m5.InsMoshidesya(Company(Other, "他社"))
        Dim b As New MG006Business
        ' The count covers existing supervisors of the given staff's companies. It is 0 before
        ' anyone is registered and 1 once 0001 exists.
        Assert.Equal(0, b.GetSuperVisorCount(Staff("0001", Constants.KBN_01_SUPERVISOR, Known), False))
        b.InsTantoInfo(Staff("0001", Constants.KBN_01_SUPERVISOR, Known))
        Assert.Equal(1, b.GetSuperVisorCount(Staff("0002", Constants.KBN_01_SUPERVISOR, Known), False))
        ' Linking to two companies writes two M3 rows for 0002.
        b.InsTantoInfo(Staff("0002", Constants.KBN_01_PERSON, Known, Other))
        Assert.Equal(2, b.GetTantoMoushideInfoList("0002").Rows.Count)
        ' DoLogin takes the plain password. The test only needs it not to throw.
        Call New MG001Business().DoLogin("0002", "pw0002")

        Dim changed As MG006Model = Staff("0002", Constants.KBN_01_PERSON, Other)
        changed.Password = "newpass"
        ' The update replaces the company set, going from two to one, and changes the password.
        ' The later login shows the new password is stored.
        b.UpdTantoInfo(changed)
        Assert.Equal(Other, b.GetTantoMoushideInfoList("0002").Rows(0)("HOJINNO"))
        Assert.Equal(1, b.GetTantoMoushideInfoList("0002").Rows.Count)
        Call New MG001Business().DoLogin("0002", "newpass")

        ' Deleting also removes the M3 links. The remaining list shows the authority as display
        ' text, not as the code.
        b.DelTantoInfo(changed)
        Assert.False(b.CheckExistData("0002", "MODIFY"))
        Assert.Equal(0L, db.Scalar("SELECT COUNT(*) FROM M3_TANTOMOUSHIDE WHERE TANTOCODE = '0002'"))
        Assert.Equal("担当0001", b.GetTantoInfoList().Rows(0)("M_SHIMEI"))
        Assert.Equal("統括責任者", b.GetTantoInfoList().Rows(0)("M_KENGEN"))
    End Sub

    <Fact>
    Public Sub ExportZipImportsBackIntoAnEmptyDatabase()
        ' Exporting with application data adds three application files to the three masters,
        ' giving 6.
        Dim model As MG007Model = Export(True)
        Dim folder As String = model.Folder
        Assert.Equal(6, model.OutputFileCount)

        ' Single() also asserts that the export left exactly one file, the zip, in the folder.
        Dim zip As String = Directory.GetFiles(folder).Single()
        Dim names As List(Of String)
        Using archive As ZipArchive = ZipFile.OpenRead(zip)
            ' Separators are normalised because entry names may use backslashes.
            names = archive.Entries.Select(Function(en) en.FullName.Replace("\", "/")).ToList
        End Using
        Assert.Contains("initialData/tanto.csv", names)
        Assert.Contains("initialData/moushide_yoto.csv", names)
        ' Images and PDFs are stored under the corporate number and NENGETSU, named with k or u
        ' plus MOSHIDENO. The image entry has a .gif name even though a PNG was stored.
        Assert.Contains("initialData/" & SettingFiles.HojinNo & "/202604/k00010001.gif", names)
        Assert.Contains("initialData/" & SettingFiles.HojinNo & "/202604/u00010001.pdf", names)

        ' Creating this TestDb points accessDbPath at the empty database, so the import writes
        ' there.
        Using empty As New TestDb
            Dim files As New SettingFiles
            ' The default files are deleted so that extracting into the parent folder recreates
            ' initialData exactly as exported.
            Directory.Delete(files.Folder, True)
            ZipFile.ExtractToDirectory(zip, Path.GetDirectoryName(files.Folder))
            files.Import()
            Call New MG001Business().DoLogin("0001", "pass1")
            ' The back-page PDF and the literal YOTOADD_UKENO survived the round trip.
            Assert.Equal(1L, empty.Scalar("SELECT COUNT(*) FROM T1_MOSHIDESYO WHERE LENGTH(URAGAKI) > 0"))
            Assert.Equal("1111111111111250007", empty.Scalar("SELECT YOTOADD_UKENO FROM T1_MOSHIDESYO"))
            Assert.Equal(1L, empty.Scalar("SELECT COUNT(*) FROM T8_MOSHIDEYOTO"))
        End Using
        ' The inner TestDb moved accessDbPath, so it is pointed back at this class's database
        ' before Dispose.
        OfferModule.accessDbPath = db.Path
        Directory.Delete(folder, True)
    End Sub

    ' ---- the rules the jobs rest on ----

    <Fact>
    Public Sub CompanyFormChecksNumberRequiredFieldsAndDuplicates()
        Dim u As New Utils
        Call New MG005Business().InsMoshidesya(Company(Known, "見本化学"))
        Using f As New MG005
            f.Mode = "TOUROKU"
            ' ValidateCheck gathers every message into one BusinessException, so an empty form
            ' reports the number and the last required field together.
            Dim ex = Assert.Throws(Of BusinessException)(Sub() f.ValidateCheck())
            Assert.Contains(u.GetMessage("MGE001", "法人番号"), ex.Message)
            Assert.Contains(u.GetMessage("MGE001", "返送先）担当者"), ex.Message)

            ' Letters in the number produce both the numeric-only message and the 13-digit
            ' message.
            Box(f, "MOU_HOJINNO").Text = "12345abc"
            ex = Assert.Throws(Of BusinessException)(Sub() f.ValidateCheck())
            Assert.Contains(u.GetMessage("MGE008", "法人番号"), ex.Message)
            Assert.Contains(u.GetMessage("MGE014", "法人番号", "13"), ex.Message)

            For Each name In {"MOU_HOJINNAME", "MOU_DAISHIMEI", "MOU_YAKUSYOKU", "MOU_ADDRESS", "HEN_ADDRESS", "HEN_BUSHO", "HEN_TANTO"}
                Box(f, name).Text = "値"
            Next
            Box(f, "HEN_YUBINNO").Text = "105-0001"
            Box(f, "MOU_HOJINNO").Text = Known
            ' With every field valid, the already registered Known leaves only the duplicate
            ' message. Trim removes the trailing newline.
            Assert.Equal(u.GetMessage("MGE011", "法人番号"), Assert.Throws(Of BusinessException)(Sub() f.ValidateCheck()).Message.Trim())
            Box(f, "MOU_HOJINNO").Text = Other
            f.ValidateCheck()

            f.Mode = "MODIFY"
            ' In MODIFY mode the lookup uses the number typed in, Other, which has no M1 row, so
            ' only MGE013 is raised.
            Assert.Equal(u.GetMessage("MGE013", "申出者(事業者)"), Assert.Throws(Of BusinessException)(Sub() f.ValidateCheck()).Message.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub DeletedCompanyStillBlocksItsNumberAndFailsTheUpdateCheck()
        Dim b As New MG005Business
        b.InsMoshidesya(Company(Known, "見本化学"))
        ' Every M1 row, here only Known, is marked deleted.
        db.Execute("UPDATE M1_MOSHIDESYA SET DELFLG = @P0", Constants.KBN_07_DELETE)
        ' A deleted row still counts as taken, still makes the update check true, and is hidden
        ' from the list.
        Assert.True(b.CheckExistData(Known, "TOUROKU"))
        Assert.True(b.CheckUpdate(Known))
        Assert.Equal(0, b.GetMoshidesyaList().Rows.Count)
    End Sub

    <Fact>
    Public Sub CompanyTicksAreBooleanAndASingleCompanyIsTicked()
        Dim m5 As New MG005Business
        Dim b As New MG006Business
        m5.InsMoshidesya(Company(Known, "見本化学"))
        Dim one As DataTable = b.GetMoushidesyaInfoList()
        ' When only one company exists, its row comes back already ticked.
        Assert.Equal(GetType(Boolean), one.Columns("MOU_SELECT").DataType)
        Assert.Equal(True, one.Rows(0)("MOU_SELECT"))
        m5.InsMoshidesya(Company(Other, "他社"))
        ' Once there are two companies, none is ticked.
        Assert.All(b.GetMoushidesyaInfoList().Rows.Cast(Of DataRow), Sub(r) Assert.Equal(False, r("MOU_SELECT")))
    End Sub

    <Fact>
    Public Sub SupervisorCountSkipsTheEditedStaffAndOtherCompanies()
        Dim m5 As New MG005Business
        m5.InsMoshidesya(Company(Known, "見本化学"))
        m5.InsMoshidesya(Company(Other, "他社"))
        Dim b As New MG006Business
        b.InsTantoInfo(Staff("0001", Constants.KBN_01_SUPERVISOR, Known))
        b.InsTantoInfo(Staff("0002", Constants.KBN_01_PERSON, Known, Other))
        ' 0003 covers both companies and sees only 0001, the supervisor of Known. 0002 is a plain
        ' person and does not count.
        Assert.Equal(1, b.GetSuperVisorCount(Staff("0003", Constants.KBN_01_SUPERVISOR, Known, Other), False))
        ' Passing True excludes the staff being edited, so 0001 does not count itself.
        Assert.Equal(0, b.GetSuperVisorCount(Staff("0001", Constants.KBN_01_SUPERVISOR, Known), True))
        ' Other has no supervisor, because 0001 is linked only to Known.
        Assert.Equal(0, b.GetSuperVisorCount(Staff("0003", Constants.KBN_01_SUPERVISOR, Other), False))
        Assert.True(b.CheckExistData("0002", "TOUROKU"))
        Assert.False(b.CheckExistData("0009", "TOUROKU"))
    End Sub

    <Fact>
    Public Sub ExportWithoutApplicationDataHoldsOnlyTheThreeMasters()
        ' Without application data only the masters are exported. OutputCount 5 is 1 company row
        ' plus 2 staff rows plus 2 links.
        Dim model As MG007Model = Export(False)
        Dim folder As String = model.Folder
        Assert.Equal(3, model.OutputFileCount)
        Assert.Equal(5, model.OutputCount)
        Using archive As ZipArchive = ZipFile.OpenRead(Directory.GetFiles(folder).Single())
            Assert.Equal({"moushidesya.csv", "tanto.csv", "tantomoushide.csv"}, archive.Entries.Select(Function(en) en.Name).OrderBy(Function(n) n).ToArray)
            Using reader As New StreamReader(archive.GetEntry("initialData/tanto.csv").Open(), Encoding.GetEncoding(932))
                Assert.Equal("担当者コード,パスワード,部署,氏名,電話番号,ファックス,メールアドレス,権限", reader.ReadLine())
                ' The exported password column repeats the stored hash, so a re-import can log in
                ' with the same plain password.
                Assert.StartsWith("0001," & Utils.GetSha256("pass1") & ",環境安全部,佐藤花子,", reader.ReadLine())
            End Using
        End Using
        ' No TMP folder is left under the start-up path after the export.
        Assert.False(Directory.Exists(Path.Combine(Application.StartupPath, "TMP")))
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>MG007's 実行 on imported settings with one application, into a new folder.</summary>
    Private Function Export(withApplications As Boolean) As MG007Model
        ' Importing creates the masters under HojinNo. The application is added unsent with no
        ' UKENO, under the imported company.
        Call New SettingFiles().Import()
        AddApplication(SettingFiles.HojinNo, "00010001", Nothing, Constants.KBN_05_UNSENT)
        ' Each export gets a fresh temporary folder, and ChbMouData decides whether application
        ' files are included.
        Dim model As New MG007Model With {.Folder = Path.Combine(Path.GetTempPath(), "out_" & Guid.NewGuid().ToString("N")),
                                          .ChbMouData = withApplications}
        ' The folder must exist before OutputInitialData writes the zip into it.
        Directory.CreateDirectory(model.Folder)
        Call New MG007Business().OutputInitialData(model)
        Return model
    End Function

End Class
