Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Windows.Forms

''' <summary>MG016 hand-over zip, MG017 its import, MG018 e-Gov package, MG015 receipt results.</summary>
Public Class ExchangeTests
    Implements IDisposable

    ''' <summary>
    ''' Hojin comes from SettingFiles, so every fabricated row, file name and receipt number uses
    ''' the company that the constructor imports.
    ''' </summary>
    Private Const Hojin As String = SettingFiles.HojinNo
    ''' <summary>
    ''' Nengetsu is year 2026 and month 4, which is the same period the models set through SyoriYear
    ''' "2026" and SyoriMonth "4".
    ''' </summary>
    Private Const Nengetsu As String = "202604"
    ''' <summary>
    ''' InfoHead is the header of the result section of a receipt CSV. MG015Screen writes it as the
    ''' third line, and the output test expects it back as the third line of Receipt.csv.
    ''' </summary>
    Private Const InfoHead As String = "申出番号,処理結果,受付番号,コメント／施行,確認数量,確認環境排出数量"
    Private ReadOnly db As New TestDb
    ''' <summary>
    ''' Each test instance gets its own temp folder named by a fresh GUID, so runs never share
    ''' files; Dispose deletes it recursively.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "exch_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly u As New Utils
    ''' <summary>
    ''' Code page 932 is Shift_JIS. Every hand-over CSV and receipt CSV here is written and read
    ''' with it.
    ''' </summary>
    Private ReadOnly sjis As Encoding = Encoding.GetEncoding(932)

    Public Sub New()
        ' The settings are imported first, so the company and staff master rows exist before any
        ' form is imported; every test then runs as staff 0001.
        Call New SettingFiles().Import()
        Directory.CreateDirectory(work)
        AppStorage.tantocode = "0001"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The database is released before the folder is deleted; the recursive delete also removes
        ' the extracted zips and archives under work.
        db.Dispose()
        Directory.Delete(work, True)
    End Sub

    ''' <summary>
    ''' Column returns the first column of each row as text, in the query's ORDER BY order, and an
    ''' empty array when no row matches.
    ''' </summary>
    Private Function Column(sql As String) As String()
        Return db.Query(sql).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray
    End Function

    ''' <summary>An FM6 row: a 少量新規 form, mol file as hex.</summary>
    Private Shared Function Fm6Row(no As String, Optional tanto As String = "0002", Optional nendo As String = "2026") As String
        ' The fields are positional. Index 1 is the application number, which RenrakuZip reads
        ' back with Split(","c)(1); index 3 is "A" plus the number from its fifth character, so
        ' "00020001" gives "A0001". No field holds a comma, so splitting on commas gives back the
        ' number. The nendo field sets the year of the receipt number: a nendo of 2027 gives a
        ' receipt number ending in 270001.
        Return String.Join(",", {Nengetsu, no, "", "A" & no.Substring(4), "社内名", "1", "7.02.00", "本社工場", "東京都港区1-1", "物質" & no, "液体", nendo,
                                 "1.5", "", "2", "", "", "", "", "", tanto, "研究所", "鈴木一郎", "03-1111-3333", "", "", "", Hojin, "", "",
                                 "4D4F4C0A", "1", "2", "1", "2", "", "", "", ""})
    End Function

    ''' <summary>renraku_&lt;法人番号&gt;_&lt;tanto&gt;.zip as MG016 writes it, headed as MG016DataAccess names the columns.</summary>
    Private Sub RenrakuZip(folder As String, tanto As String, ParamArray fm6 As String())
        ' The stem renraku_<Hojin>_<tanto> names both the zip and its main CSV; ImportFolder
        ' rebuilds the CSV name and its message prefixes from it.
        Dim name As String = "renraku_" & Hojin & "_" & tanto
        ' Each zip is built in its own fresh subfolder, so two zips placed in one folder never mix
        ' their files.
        Dim dir As String = Path.Combine(work, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' This model is used only to ask MG016DataAccess for its result tables. The headers are
        ' taken from the column names, so they follow whatever those queries return.
        Dim m As New MG016Model With {.SyoriYear = "2026", .SyoriMonth = "4", .HojinNo = Hojin, .MoshideKind = "1", .MoshideNodes = New List(Of String) From {""}}
        Dim head = Function(t As DataTable) String.Join(",", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' One composition row and one use row are made for each application number taken from the
        ' FM6 rows.
        Dim nos = fm6.Select(Function(r) r.Split(","c)(1))
        File.WriteAllLines(Path.Combine(dir, name & ".csv"), {head(New MG016DataAccess(New DBAccess(db.Path)).GetFM6Data(m))}.Concat(fm6), sjis)
        File.WriteAllLines(Path.Combine(dir, "moushide_sosei.csv"), {head(New MG016DataAccess(New DBAccess(db.Path)).GetFM9Data(m))}.Concat(
                           nos.Select(Function(n) String.Join(",", {Nengetsu, n, Hojin, "1", "1", "", "成分", "100", "100"}))), sjis)
        File.WriteAllLines(Path.Combine(dir, "moushide_yoto.csv"), {head(New MG016DataAccess(New DBAccess(db.Path)).GetFM10Data(m))}.Concat(
                           nos.Select(Function(n) String.Join(",", {Nengetsu, n, Hojin, "1", "1", "0", "101"}))), sjis)
        ' CreateFromDirectory leaves out the base folder, so the three CSVs sit at the zip root,
        ' which is where ImportFolder looks after extracting.
        ZipFile.CreateFromDirectory(dir, Path.Combine(folder, name & ".zip"))
    End Sub

    ''' <summary>MG017's 実行 (Proc_DO_BTN_Click) on a folder; returns the status text.</summary>
    Private Function ImportFolder(folder As String, ByRef files As Integer) As String
        Dim b As New MG017Business
        Dim status As New StringBuilder
        Dim rows As Integer
        ' Each zip found in the folder is handled on its own, and its messages are appended to the
        ' shared status. A bad zip therefore does not stop the next one, as the refusal test shows
        ' with two zips.
        For Each zip As String In b.ExistFile(New MG017Model With {.folder = folder})
            Dim name As String = Path.GetFileNameWithoutExtension(zip)
            Dim dir As String = Path.Combine(work, Guid.NewGuid().ToString("N"))
            ' Each zip is extracted into a fresh folder, so two zips that use the same inner file
            ' names do not overwrite each other.
            ZipFile.ExtractToDirectory(zip, dir)
            Dim msg As New StringBuilder
            ' All three readers append parse errors to the same msg. The composition and use files
            ' are reported under names prefixed with the zip stem.
            Dim fm6 = b.getSettingRenraku(Path.Combine(dir, name & ".csv"), name & ".csv", msg)
            Dim fm9 = b.getSettingRenrakuSei(Path.Combine(dir, "moushide_sosei.csv"), name & "_moushide_sosei.csv", msg)
            Dim fm10 = b.getSettingRenrakuYoto(Path.Combine(dir, "moushide_yoto.csv"), name & "_moushide_yoto.csv", msg)
            ' The steps run as gates. Row checks run only if all three files parsed, the staff
            ' check runs only if the row checks passed, and insertion runs only after that. A zip
            ' with a single bad row therefore inserts none of its rows.
            If msg.Length = 0 Then
                b.CheckSettingRenraku(name & ".csv", fm6, msg)
                b.CheckSettingRenrakuSei(name & "_moushide_sosei.csv", fm9, fm6, msg)
                b.CheckSettingRenrakuYoto(name & "_moushide_yoto.csv", fm10, fm6, msg)
                If msg.Length = 0 Then
                    ' When CheckTantoCode fails, msg holds the unknown codes. It is replaced by
                    ' the zip stem, a full-width colon and MGE034 formatted with those codes, for
                    ' example "renraku_…_0009：" followed by MGE034("0009").
                    If Not b.CheckTantoCode(fm6, msg) Then
                        msg = New StringBuilder(name & "：" & u.GetMessage("MGE034", msg.ToString))
                    Else
                        ' The files counter is passed ByRef through InsDataForSetting to the
                        ' caller, which is how the tests read how many zips went in.
                        b.InsDataForSetting(fm6, fm9, fm10, rows, files, msg)
                    End If
                End If
            End If
            status.Append(msg)
        Next
        ' An empty string means every zip in the folder was imported without a message.
        Return status.ToString
    End Function

    ''' <summary>
    ''' Import makes one zip from staff 0002 in a new folder. The file count is passed as a literal,
    ''' so it is discarded.
    ''' </summary>
    Private Function Import(ParamArray fm6 As String()) As String
        Dim folder As String = Path.Combine(work, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        RenrakuZip(folder, "0002", fm6)
        Return ImportFolder(folder, 0)
    End Function

    <Fact>
    Public Sub MG016WritesTheRenrakuZipAndMarksTheFormsSubmitted()
        ' Both forms are imported first so that they exist, registered, before MG016 exports one
        ' of them.
        Import(Fm6Row("00020001"), Fm6Row("00020002"))
        Dim out As String = Path.Combine(work, "out")
        Directory.CreateDirectory(out)
        Dim m As New MG016Model With {.SyoriYear = "2026", .SyoriMonth = "4", .HojinNo = Hojin, .MoshideKind = "1", .SaveFolderPath = out,
                                      .MoshideNodes = New List(Of String) From {"00020001"}, .SaveFileName = "renraku_" & Hojin & "_0002"}
        Dim b As New MG016Business
        ' OutputData is expected to return 1 here, with one form selected.
        Assert.True(b.OutputInitialData(m))
        Assert.Equal(1, b.OutputData(m))
        Using a = ZipFile.OpenRead(Path.Combine(out, m.SaveFileName & ".zip"))
            ' The entry names are sorted so that the order inside the archive does not matter.
            Assert.Equal({"moushide_sosei.csv", "moushide_yoto.csv", m.SaveFileName & ".csv"}, a.Entries.Select(Function(e) e.Name).OrderBy(Function(n) n).ToArray)
        End Using
        ' Ordering by MOSHIDENO puts 00020001 first: the selected form is now submitted and the
        ' unselected one stays registered.
        Assert.Equal({Constants.KBN_03_SUBMITTED, Constants.KBN_03_REGISTED}, Column("SELECT JOTAIFLG FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))

        ' The supervisor's MG017 reads it back unchanged.
        db.Execute("DELETE FROM T1_MOSHIDESYO")
        ' Both tables are emptied so that reading the exported zip goes through the new-form path
        ' rather than the re-import path.
        db.Execute("DELETE FROM T7_MOSHIDESEIBUN")
        Assert.Equal("", ImportFolder(out, 0))
        ' The hex text field written by Fm6Row comes back from MG016's own zip as exactly these
        ' bytes, so the export and the import agree on the mol file encoding.
        Assert.Equal(Encoding.ASCII.GetBytes("MOL" & vbLf), CType(db.Scalar("SELECT MOLFILE FROM T1_MOSHIDESYO"), Byte()))
        ' Only the selected form's composition row went into the zip.
        Assert.Equal({"00020001"}, Column("SELECT MOSHIDENO FROM T7_MOSHIDESEIBUN"))
    End Sub

    <Fact>
    Public Sub MG017ImportsNewFormsWithReceiptNumbersThenUpdatesThem()
        Dim files As Integer
        Dim folder As String = Path.Combine(work, "in")
        Directory.CreateDirectory(folder)
        RenrakuZip(folder, "0002", Fm6Row("00020001"), Fm6Row("00020002"))
        ' The folder holds one zip with two forms, so files ends at 1.
        Assert.Equal("", ImportFolder(folder, files))
        Assert.Equal(1, files)
        ' A receipt number is the company number, the two-digit year from nendo and a four-digit
        ' serial; here the serials run 0001 and 0002 in application-number order.
        Assert.Equal({Hojin & "260001", Hojin & "260002"}, Column("SELECT UKENO FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))
        Assert.Equal({Constants.KBN_03_REGISTED}, Column("SELECT DISTINCT JOTAIFLG FROM T1_MOSHIDESYO"))
        ' Each form has one use row, so there are two use rows in all.
        Assert.Equal(2, db.Query("SELECT * FROM T8_MOSHIDEYOTO").Rows.Count)

        ' Again: MFW001, the number stays, T7/T8 are replaced.
        Assert.Contains(u.GetMessage("MFW001", Nengetsu, "0002", "00020001"), Import(Fm6Row("00020001")))
        Assert.Equal({Hojin & "260001"}, Column("SELECT UKENO FROM T1_MOSHIDESYO WHERE MOSHIDENO='00020001'"))
        ' There is still one composition row per form, so the second import replaced the existing
        ' rows instead of adding to them.
        Assert.Equal(2, db.Query("SELECT * FROM T7_MOSHIDESEIBUN").Rows.Count)
    End Sub

    <Fact>
    Public Sub ImportRefusesAZipWithABadRowOrAnUnknownStaffCode()
        Dim files As Integer
        Dim folder As String = Path.Combine(work, "in")
        Directory.CreateDirectory(folder)
        RenrakuZip(folder, "0002", Fm6Row("00020001"), Fm6Row("0002000X"))
        ' Staff 0009 is not among the imported staff, so this zip fails at the staff check.
        RenrakuZip(folder, "0009", Fm6Row("00090001", "0009"))
        Dim status As String = ImportFolder(folder, files)
        Assert.Contains("renraku_" & Hojin & "_0002.csvの3行目の申出番号", status)
        Assert.Contains("renraku_" & Hojin & "_0009：" & u.GetMessage("MGE034", "0009"), status)
        Assert.Equal(0, files)
        ' The valid first row of the first zip was not inserted either, because the checks refuse
        ' a zip as a whole.
        Assert.Equal(0, db.Query("SELECT * FROM T1_MOSHIDESYO").Rows.Count)
    End Sub

    <Fact>
    Public Sub ReceiptNumbersContinueAfterTheYearsHighestAndFillMissingOnes()
        Import(Fm6Row("00020001"))
        db.Execute("UPDATE T1_MOSHIDESYO SET UKENO = '" & Hojin & "260007'")
        Import(Fm6Row("00020002"), Fm6Row("00020003"), Fm6Row("00020004", nendo:="2027"))
        db.Execute("UPDATE T1_MOSHIDESYO SET UKENO = NULL WHERE MOSHIDENO = '00020002'")
        Import(Fm6Row("00020002"))
        Assert.Equal({Hojin & "260007", Hojin & "260010", Hojin & "260009", Hojin & "270001"}, Column("SELECT UKENO FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))
    End Sub

    ''' <summary>MG018's list: 選択, 申出番号, 受付番号.</summary>
    Private Shared Function Grid(ParamArray rows As String()()) As DataGridView
        ' AllowUserToAddRows is off, so the grid holds no blank new row for the checks to read.
        ' Column 0 is the tick box, column 1 the application number and column 2 the receipt
        ' number.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        g.Columns.Add(New DataGridViewCheckBoxColumn)
        g.Columns.Add("M_MOSHIDENO", "")
        g.Columns.Add("M_UKENO", "")
        For Each r In rows
            ' A row is ticked when its first string is not empty.
            g.Rows.Add(r(0) <> "", r(1), r(2))
        Next
        Return g
    End Function

    Private Shared Function MG018Screen() As MG018Model
        Return New MG018Model With {.SyoriYear = "2026", .SyoriMonth = "4", .HojinNo = Hojin, .MoshideKind = "1"}
    End Function

    <Fact>
    Public Sub MG018WritesTheArchiveMarksTheFormsSentAndCountsTheSends()
        Import(Fm6Row("00020001"), Fm6Row("00020002"))
        Dim out As String = Path.Combine(work, "egov")
        Directory.CreateDirectory(out)
        Dim b As New MG018Business
        ' Only the ticked row, 00020001, is sent; OutputData is expected to return 1.
        Assert.Equal(1, b.OutputData(Grid({"x", "00020001", Hojin & "260001"}, {"", "00020002", Hojin & "260002"}), 0, 1, out, MG018Screen))
        ' The archive is named from the company number and the month's send number, here 1.
        Using a = ZipFile.OpenRead(Path.Combine(out, Hojin & "moushide_arc1.zip"))
            Assert.Equal({Hojin & "260001.mol", Hojin & "moushide_arc1.csv", Hojin & "moushide_sosei_arc1.csv", Hojin & "moushide_yoto_arc1.csv"},
                         a.Entries.Select(Function(e) e.Name).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray)
            Using r As New StreamReader(a.GetEntry(Hojin & "moushide_arc1.csv").Open, sjis)
                ' The header row has 58 fields. In the data row, fields 11, 48 and 54 hold the
                ' company-prefixed application number, the mol file name and the receipt number.
                Assert.Equal(58, r.ReadLine().Split(","c).Length)
                Dim row = r.ReadLine().Split(","c)
                Assert.Equal({Hojin, "1", "テスト化学株式会社", "佐藤花子"}, row.Take(4).ToArray)
                Assert.Equal({Hojin & "00020001", Hojin & "260001.mol", Hojin & "260001"}, {row(11), row(48), row(54)})
            End Using
        End Using
        Assert.Equal({Constants.KBN_05_SENT, Constants.KBN_05_UNSENT}, Column("SELECT SOSHINFLG FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))
        ' T6_SOSHINKANRI counts the sends for the month; after one send it holds 1.
        Assert.Equal({"1"}, Column("SELECT SOSHINSU FROM T6_SOSHINKANRI"))

        ' A save folder that is gone fails the send, and the form stays unsent.
        Assert.ThrowsAny(Of Exception)(Function() b.OutputData(Grid({"x", "00020002", Hojin & "260002"}), 0, 1, Path.Combine(work, "gone"), MG018Screen))
        ' The failed send leaves both send flags as they were.
        Assert.Equal({Constants.KBN_05_SENT, Constants.KBN_05_UNSENT}, Column("SELECT SOSHINFLG FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))

        ' The month's next send is number 2.
        b.OutputData(Grid({"x", "00020002", Hojin & "260002"}), 0, 1, out, MG018Screen)
        Assert.True(File.Exists(Path.Combine(out, Hojin & "moushide_arc2.zip")))
        ' The failed attempt was not counted, so this send becomes number 2 and writes the arc2
        ' archive.
        Assert.Equal({"2"}, Column("SELECT SOSHINSU FROM T6_SOSHINKANRI"))
    End Sub

    <Fact>
    Public Sub MG018RefusesRowsWithoutReceiptNumberOrWithUnknownStaff()
        Dim b As New MG018Business
        ' The check fails only when a ticked row has an empty receipt number; an unticked row with
        ' an empty number is ignored.
        Assert.False(b.SelectedUkeCheck(Grid({"", "00020001", Hojin & "260001"}, {"x", "00020002", ""}), 0, 2))
        Assert.True(b.SelectedUkeCheck(Grid({"x", "00020001", Hojin & "260001"}, {"", "00020002", ""}), 0, 2))
        Dim codes As New StringBuilder
        ' Unknown staff codes from ticked rows are collected in grid order and joined with a comma
        ' and a space. The expected codes are the first four characters of the numbers 00090001
        ' and 00080001, and 0002, which exists, is left out.
        Assert.False(b.TantoCheck(Grid({"x", "00090001", "u"}, {"x", "00020001", "u"}, {"x", "00080001", "u"}), 0, 1, codes))
        Assert.Equal("0009, 0008", codes.ToString)
    End Sub

    ''' <summary>A receipt CSV: head row, head data, info header, result rows.</summary>
    Private Function MG015Screen(head As String, ParamArray results As String()) As MG015Model
        Dim p As String = Path.Combine(work, "receipt.csv")
        File.WriteAllLines(p, {"送信回数,処理年月度,申出数,項目数,法人番号", head, InfoHead}.Concat(results), sjis)
        Return New MG015Model With {.HojinNo = Hojin, .SyoriYear = "2026", .SyoriMonth = "4", .Nengetsu = Nengetsu, .MoshideKind = "1", .InputFilePath = p}
    End Function

    <Fact>
    Public Sub MG015ImportsTheReceiptShowsItAndWritesReceiptCsv()
        Import(Fm6Row("00020001"), Fm6Row("00020002"))
        Dim b As New MG015Business
        ' The head holds send count 1, the period, two applications, six items and the company.
        ' The first result is 4 with a confirmed quantity of 1.2 and the text "null"; the second
        ' is 2 with empty quantities.
        Dim m = MG015Screen("1," & Nengetsu & ",2,6," & Hojin, Hojin & "00020001,4," & Hojin & "260001,確認,1.2,null", Hojin & "00020002,2," & Hojin & "260002,不備,,")
        ' If the check fails, the assertion shows the collected messages in InputKekka.
        Assert.True(b.CheckError(m), m.InputKekka)
        b.InputCsv(m.InputFilePath, m)
        Assert.Equal(u.GetMessage("MFI002", "2", "2"), m.InputKekka)
        Assert.Equal({"2"}, Column("SELECT MOSHIDESU FROM T2_JYURI_HEAD"))
        ' The confirmed quantity 1.2 is stored in KASRYO of the matching form.
        Assert.Equal(1.2, CDbl(db.Scalar("SELECT KASRYO FROM T1_MOSHIDESYO WHERE MOSHIDENO='00020001'")))
        ' Result 4 marks its form as sent and result 2 marks its form as needing modification.
        Assert.Equal({Constants.KBN_05_SENT, Constants.KBN_05_MODIFICATION}, Column("SELECT SOSHINFLG FROM T1_MOSHIDESYO ORDER BY MOSHIDENO"))

        b.GetJyuriHeadData(m)
        b.GetSearchResult(m)
        Assert.Equal({"審査完了(確認)", "差戻し"}, m.SearchResult.Rows.Cast(Of DataRow).Select(Function(r) r("M_SYORIKEKKA").ToString).ToArray)

        Dim outPath As String = Path.Combine(work, "Receipt.csv")
        Assert.True(b.CheckOutputData(m))
        b.OutputCSV(m, outPath)
        Dim lines = File.ReadAllLines(outPath, sjis)
        ' Receipt.csv holds a header, one head data line, InfoHead and the two result rows: five
        ' lines.
        Assert.Equal({"処理年月度,送信回数,申出書枚数,受信時刻,法人番号", InfoHead}, {lines(0), lines(2)})
        Assert.StartsWith(Nengetsu & ",1,2,", lines(1))
        Assert.Equal(5, lines.Length)
    End Sub

    <Fact>
    Public Sub ReceiptCsvErrorsAreListed()
        Import(Fm6Row("00020001"))
        Dim b As New MG015Business
        Dim m = MG015Screen("1,202605,1,6,9999999999999", Hojin & "00029999,X," & Hojin & "260001,,1.2,", "1,2")
        Assert.False(b.CheckError(m))
        Dim errors = m.InputKekka.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({u.GetMessage("MFE027"), u.GetMessage("MFE011", "receipt.csv"), u.GetMessage("MFE012", "receipt.csv"), u.GetMessage("MFE013", "4", "receipt.csv")}, errors.Take(4).ToArray)
        Assert.Contains("receipt.csvの4行目の処理結果", m.InputKekka)
        Assert.Contains(u.GetMessage("MFE008", "5", "receipt.csv"), m.InputKekka)
    End Sub

    <Fact>
    Public Sub MG017RemembersTheImportFolderAsChosen()
        Try
            ' A path with "&" and "<" must be stored and read back unchanged; Finally resets it to
            ' an empty string so other tests are not affected.
            OfferModule.SetPreInportFolder(Path.Combine(work, "R&D <1>"))
            Assert.Equal(Path.Combine(work, "R&D <1>"), OfferModule.GetPreInportFolder())
        Finally
            OfferModule.SetPreInportFolder("")
        End Try
    End Sub

End Class
