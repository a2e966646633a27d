Imports System.Windows.Forms
Imports Common

''' <summary>MG010–MG014, MG022: find, view, edit and delete applications.</summary>
Public Class ViewTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own TestDb, and Dispose releases it, so rows added in one test
    ''' never reach another, because xUnit builds a new instance for each test.
    ''' </summary>
    Private ReadOnly db As New TestDb

    ''' <summary>
    ''' The 2015 row is imported before every test, so searches fix the year at 2026 to leave it
    ''' out. Rows added later belong to tantocode "0001" unless a test switches it, as
    ''' EachSearchFilterNarrowsTheList does with "0002".
    ''' </summary>
    Public Sub New()
        ImportWithOldRow()
        AppStorage.tantocode = "0001"
        AppStorage.kengen = Constants.KBN_01_SUPERVISOR
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' AppStorage is shared state, so the permission level is cleared before the database is
        ' released.
        AppStorage.kengen = Nothing
        db.Dispose()
    End Sub

    ''' <summary>An application saved as MG008's 登録 saves it (SetModel → InsMoshidesyo).</summary>
    Private Function Add(no As String, Optional month As String = "04", Optional jotai As String = Nothing) As MG008Model
        ' The state defaults to registered and the month to "04". The names embed the number, so
        ' partial-text filters can pick rows: for example, "社内0001" matches 00010001 to 00010003
        ' but not "社内00020001".
        Dim m As New MG008Model With {
            .SyoriYear = "2026", .SyoriMonth = month, .KaiCode = SettingFiles.HojinNo, .MoshideKind = Constants.KBN_11_SYORYO,
            .MoshideNo = no, .ShanaiNo = no, .ShanaiName = "社内" & no, .Mohouhou = Constants.KBN_02_MANUFACTURE,
            .ButsuName = "物質" & no, .Mosryo = "10", .Nendo = "2026", .ZenKajisseki = Constants.KBN_04_NO,
            .JotaiFlg = If(jotai, Constants.KBN_03_REGISTED), .MolFile = String.Empty,
            .UragakiFile = {37, 80, 68, 70}}
        ' One use row with code "101", keyed by the same year-month, number, company and kind as
        ' the application; Job3 reads this code back.
        m.MoshidesyoModelYoto = New List(Of MoshidesyoYotoModel) From {
            New MoshidesyoYotoModel With {.Nengetsu = m.Nengetsu, .Moshideno = no, .Hojinno = m.KaiCode, .Moshidekind = m.MoshideKind,
                                          .Rnbn = "1", .Yotocode = "101", .Oldflg = "0"}}
        Call New MG008Business().InsMoshidesyo(m)
        Return m
    End Function

    ''' <summary>
    ''' The base criteria are year 2026 with an empty month, both the saved and registered boxes on,
    ''' this company and kind KBN_11_SYORYO. An empty month covers the whole year, which is why Job1
    ''' finds both April and May rows. The optional callback changes one criterion before the search
    ''' runs.
    ''' </summary>
    Private Function SearchRows(Optional change As Action(Of MG010Model) = Nothing) As DataRow()
        Dim m As New MG010Model With {.SyoriYear = "2026", .SyoriMonth = "", .TourokuSave = True, .TourokuTouroku = True,
                                      .KaiCode = SettingFiles.HojinNo, .MoshideKind = Constants.KBN_11_SYORYO}
        If change IsNot Nothing Then change(m)
        Call New MG010Business().GetSearchResult(m)
        Return m.SearchResult.Rows.Cast(Of DataRow).ToArray
    End Function

    Private Function Search(Optional change As Action(Of MG010Model) = Nothing) As String()
        ' Results are compared as arrays, so the tests depend on SearchResult coming back in
        ' application-number order.
        Return SearchRows(change).Select(Function(r) r("M_MOSHIDENO").ToString).ToArray
    End Function

    Private Shared Function Grid(ParamArray moshideNos As String()) As DataGridView
        ' Without AllowUserToAddRows = False, the grid would add a blank new row that the
        ' selection checks would also scan.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        g.Columns.Add(New DataGridViewRadioButtonColumn With {.Name = "M_SELECT"})
        g.Columns.Add("M_MOSHIDENO", "申出番号")
        For Each no In moshideNos
            g.Rows.Add(False, no)
        Next
        Return g
    End Function

    ''' <summary>An old-version (6) row through the initial-settings import, with structure codes; already sent.</summary>
    Private Shared Sub ImportWithOldRow()
        Dim files As New SettingFiles
        ' The header is every Constants field whose name starts with HEADER_NAME_FM8_, joined in
        ' the order GetFields returns them. The data row has 68 fields, mostly blank. Job3's
        ' expected structure and use codes come from the values set here.
        Dim header = GetType(Constants).GetFields().Where(Function(f) f.Name.StartsWith("HEADER_NAME_FM8_")).Select(Function(f) f.GetValue(Nothing).ToString)
        Dim row = Enumerable.Repeat("", 68).ToArray
        row(0) = "201504" : row(1) = "00019999" : row(2) = "0001" : row(3) = "OLD00001" : row(4) = "C0001" : row(5) = "1"
        row(11) = "旧社内名" : row(14) = "旧物質" : row(18) = "5" : row(19) = "2015"
        row(22) = "1" : row(23) = "12" : row(25) = "8" : row(41) = "1" : row(42) = "23"
        row(50) = "0" : row(51) = "1" : row(52) = "0" : row(54) = "0" : row(55) = SettingFiles.HojinNo
        row(59) = "1" : row(60) = "2" : row(61) = "2" : row(62) = "2" : row(64) = "6"
        files.Write("moushidedata.csv", String.Join(",", header), String.Join(",", row))
        ' The component file repeats the same number and company as the application row, so both
        ' files are loaded together by Import.
        files.Write("moushide_sosei.csv", "処理年月,申出番号,法人番号,申出種別,連番,官法公示整理番号,官法公示名称,最小含有率,最大含有率",
                    "201504,00019999," & SettingFiles.HojinNo & ",1,1,2-1234,旧成分,100,100")
        files.Import()
    End Sub

    ' ---- one test per job ----

    <Fact>
    Public Sub Job1_SearchListsTheYearsApplicationsOfTheCompany()
        ' Rows from April and May, in both states, all match the base search. Changing only the
        ' kind then returns nothing.
        Add("00010001")
        Add("00010002", jotai:=Constants.KBN_03_TEMPORARILY)
        Add("00010003", month:="05")
        Assert.Equal({"00010001", "00010002", "00010003"}, Search())
        Assert.Empty(Search(Sub(m) m.MoshideKind = Constants.KBN_11_TEISEISAN))
    End Sub

    <Fact>
    Public Sub Job2_ContinueNeedsASelectedRowAndMG008LoadsIt()
        Add("00010001")
        Dim g = Grid("00010001")
        Dim b As New MG010Business
        ' SelectedCheck returns -1 while no row in column 0 is ticked, and the ticked row's index
        ' once one is.
        Assert.Equal(-1, b.SelectedCheck(g, 0))
        g.Rows(0).Cells(0).Value = True
        Assert.Equal(0, b.SelectedCheck(g, 0))
        Dim u As New Utils
        ' GetSyoriNengetsuSubstring splits "202604": True gives the year part and False the month
        ' part.
        Dim m As New MG008Model With {.MoshideNo = "00010001", .SyoriYear = u.GetSyoriNengetsuSubstring("202604", True),
                                      .SyoriMonth = u.GetSyoriNengetsuSubstring("202604", False), .KaiCode = SettingFiles.HojinNo,
                                      .MoshideKind = Constants.KBN_11_SYORYO}
        Assert.True(New MG008Business().GetMoshidesyo(m))
        Assert.Equal("社内00010001", m.ShanaiName)
    End Sub

    <Fact>
    Public Sub Job3_NewRowLoadsForMG011AndOldRowWithItsCodesForMG022()
        Add("00010001")
        Dim m11 As New MG011Model With {.MoshideNo = "00010001", .SyoriYear = "2026", .SyoriMonth = "04", .KaiCode = SettingFiles.HojinNo,
                                        .MoshideKind = Constants.KBN_11_SYORYO}
        ' MG011 reads the new row together with its use list and the four-byte file set in Add.
        Assert.True(New MG011Business().GetMoshidesyo(m11))
        Assert.Equal("101", m11.MoshidesyoModelYoto.Single.Yotocode)
        Assert.Equal(4, m11.UragakiFile.Length)

        ' The only 2015 row is the imported one. Its version "6" is older than "7.02.00", so it
        ' opens in MG022, which returns the imported structure and use codes.
        Dim row = SearchRows(Sub(m) m.SyoriYear = "2015").Single
        Assert.True(New Utils().IsOldVersion(row("M_VERSION"), "7.02.00"))
        Dim m22 As New MG022Model With {.MoshideNo = "00019999", .SyoriYear = "2015", .SyoriMonth = "04", .KaiCode = row("M_KAICODE").ToString}
        Assert.True(New MG022Business().GetMoshidesyo(m22))
        Assert.Equal({"1", "1", "2", "", "", "8"}, {m22.KozoCode1, m22.KozoCode2, m22.KozoCode3, m22.KozoCode4, m22.KozoCode5, m22.KozoCode6})
        Assert.Equal({"1", "2", "3"}, {m22.YotoCode1, m22.YotoCode2, m22.YotoCode3})
    End Sub

    <Fact>
    Public Sub Job4_ModifyRowCarriesTheSentFlagAndAnUnsentOneLoadsForEditing()
        Add("00010001")
        Add("00010002")
        ' Only 00010002 is flagged as sent, so MG012's result marks just that row with
        ' KBN_05_SENT. The unsent 00010001 still loads through MG013.
        db.Execute("UPDATE T1_MOSHIDESYO SET SOSHINFLG = '1' WHERE MOSHIDENO = '00010002'")
        Dim m As New MG012Model With {.SyoriYear = "2026", .SyoriMonth = "04", .TourokuSave = True, .TourokuTouroku = True,
                                      .KaiCode = SettingFiles.HojinNo, .MoshideKind = Constants.KBN_11_SYORYO}
        Call New MG012Business().GetSearchResult(m)
        Dim sent = m.SearchResult.Rows.Cast(Of DataRow).Where(Function(r) Constants.KBN_05_SENT.Equals(r("SOSHINFLG"))).Select(Function(r) r("M_MOSHIDENO"))
        Assert.Equal({"00010002"}, sent)
        Assert.True(New MG013Business().GetMoshidesyo(Edit("00010001")))
    End Sub

    <Fact>
    Public Sub Job5_EditSavesThenRegistersWithANewReceiptNumber()
        Add("00010001")
        Dim b As New MG013Business
        ' The flow is: load, rename, set the temporary state, replace the use list and save. A
        ' saved-only search then finds the row. Setting it to registered, taking a receipt number
        ' and saving again stores the company number plus "260001", the number given when none is
        ' taken yet.
        Dim m = Edit("00010001")
        b.GetMoshidesyo(m)
        m.ShanaiName = "変更後" : m.JotaiFlg = Constants.KBN_03_TEMPORARILY
        m.MoshidesyoModelYoto = New List(Of MoshidesyoYotoModel) From {
            New MoshidesyoYotoModel With {.Nengetsu = m.Nengetsu, .Moshideno = m.MoshideNo, .Hojinno = m.KaiCode, .Moshidekind = m.MoshideKind,
                                          .Rnbn = "1", .Yotocode = "102", .Oldflg = "0"}}
        b.UpdMoshidesyo(m)
        Assert.Equal({"00010001"}, Search(Sub(s) s.TourokuTouroku = False))
        m.JotaiFlg = Constants.KBN_03_REGISTED
        b.GetUkeNo(m)
        b.UpdMoshidesyo(m)
        Dim reread = Edit("00010001")
        b.GetMoshidesyo(reread)
        Assert.Equal(("変更後", SettingFiles.HojinNo & "260001"), (reread.ShanaiName, reread.UkeNo))
        Assert.Equal("102", reread.MoshidesyoModelYoto.Single.Yotocode)
    End Sub

    <Fact>
    Public Sub Job6_DeleteMarksTheTickedRowsDeleted()
        Add("00010001")
        Add("00010002")
        ' DeleteMoshide is told that column 0 is the tick box and column 1 the number. The
        ' M_NENGETSU column carries each row's year-month.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        g.Columns.Add(New DataGridViewCheckBoxColumn)
        g.Columns.Add("M_MOSHIDENO", "")
        g.Columns.Add("M_NENGETSU", "")
        g.Rows.Add(False, "00010001", "202604")
        g.Rows.Add(False, "00010002", "202604")
        Dim b As New MG014Business
        Dim m As New MG014Model With {.SyoriYear = "2026", .SyoriMonth = "04", .KaiCode = SettingFiles.HojinNo, .AllSelectBtnText = "全選択"}
        ' The first call ticks every row and changes the button text to "全選択解除". After the second
        ' call, SelectedCheck finds nothing ticked.
        b.AllCheckOrAllCancel(g, 0, m)
        Assert.Equal("全選択解除", m.AllSelectBtnText)
        b.AllCheckOrAllCancel(g, 0, m)
        Assert.False(b.SelectedCheck(g, 0))
        g.Rows(1).Cells(0).Value = True
        ' Only row 1 is ticked, so 00010002 drops out of search and 00010001 remains.
        b.DeleteMoshide(g, m, 0, 1)
        Assert.Equal({"00010001"}, Search())
    End Sub

    ' ---- the rules they rest on ----

    <Fact>
    Public Sub EachSearchFilterNarrowsTheList()
        ' 00010002 is temporary, 00010003 is in May, and 00020001 belongs to tantocode "0002".
        ' 00010001 gets a receipt number in T1_MOSHIDESYO, while 00010003's number "R3" exists
        ' only in T3_JYURI_INFO.
        Add("00010001")
        Add("00010002", jotai:=Constants.KBN_03_TEMPORARILY)
        Add("00010003", month:="05")
        AppStorage.tantocode = "0002"
        Add("00020001")
        db.Execute("UPDATE T1_MOSHIDESYO SET UKENO = '" & SettingFiles.HojinNo & "260007' WHERE MOSHIDENO = '00010001'")
        db.Execute("INSERT INTO T3_JYURI_INFO (MOSHIDENO, HOJINNO, NENGETSUDO, SOSHINSU, UKENO) VALUES ('00010003', '" & SettingFiles.HojinNo & "', '202605', 1, 'R3')")
        ' Month "4", without a leading zero, still matches the April rows.
        Assert.Equal({"00010001", "00010002", "00020001"}, Search(Sub(m) m.SyoriMonth = "4"))
        ' Clearing the registered box leaves only the temporary row; clearing the saved box leaves
        ' only the registered rows.
        Assert.Equal({"00010002"}, Search(Sub(m) m.TourokuTouroku = False))
        Assert.Equal({"00010001", "00010003", "00020001"}, Search(Sub(m) m.TourokuSave = False))
        Assert.Equal({"00010003"}, Search(Sub(m) m.ShanaiNo = "00010003"))
        Assert.Equal({"00010001", "00010002", "00010003"}, Search(Sub(m) m.ShanaiName = "社内0001"))
        Assert.Equal({"00020001"}, Search(Sub(m) m.MoshideNo = "00020001"))
        ' A receipt number is found whether it sits on the application row or only in the receipt
        ' table.
        Assert.Equal({"00010001"}, Search(Sub(m) m.UkeNo = SettingFiles.HojinNo & "260007"))
        Assert.Equal({"00010003"}, Search(Sub(m) m.UkeNo = "R3"))
        Assert.Equal({"00010002"}, Search(Sub(m) m.ButsuName = "10002"))
        ' OnlyMyData keeps just the rows of the current tantocode, which is now "0002".
        Assert.Equal({"00020001"}, Search(Sub(m) m.OnlyMyData = True))
        Assert.Empty(Search(Sub(m) m.KaiCode = "9999999999999"))
        Assert.Empty(Search(Sub(m) m.SyoriYear = "2025"))
    End Sub

    <Theory>
    <InlineData("6", True)>
    <InlineData("7.01.09", True)>
    <InlineData("7.02.00", False)>
    <InlineData("7.10.00", False)>
    <InlineData(Nothing, True)>
    Public Sub RowsBefore70200OpenTheOldViewer(version As String, old As Boolean)
        ' Nothing is passed as DBNull.Value, as a database column would give it, and counts as
        ' old. "6" and "7.01.09" are old; "7.02.00" and "7.10.00" are not.
        Assert.Equal(old, New Utils().IsOldVersion(If(CObj(version), DBNull.Value), "7.02.00"))
    End Sub

    <Fact>
    Public Sub ATypedReceiptNumberOfAnotherRowIsRefusedAndNumberingSkipsTaken()
        Add("00010001")
        Add("00010002")
        Dim taken = SettingFiles.HojinNo & "260005"
        db.Execute("UPDATE T1_MOSHIDESYO SET UKENO = '" & taken & "' WHERE MOSHIDENO = '00010001'")
        Dim b As New MG013Business
        ' CheckUkeNo returns True when the typed number belongs to a different row. It returns
        ' False for the row's own number or an unused number.
        Assert.True(b.CheckUkeNo(taken, "00010002"))
        Assert.False(b.CheckUkeNo(taken, "00010001"))
        Assert.False(b.CheckUkeNo(SettingFiles.HojinNo & "260006", "00010002"))
        Dim m = Edit("00010002")
        b.GetMoshidesyo(m)
        ' With 260005 taken, numbering gives the company number plus "260006".
        b.GetUkeNo(m)
        Assert.Equal(SettingFiles.HojinNo & "260006", m.UkeNo)
    End Sub

    <Fact>
    Public Sub ARowSentMeanwhileCannotBeSavedFromMG013()
        Add("00010001")
        Dim m = Edit("00010001")
        Dim b As New MG013Business
        ' The same model gives True before and False after SOSHINFLG is set directly in the
        ' database, so the check reads the current flag rather than the model.
        Assert.True(b.CheckSentMoshidesyo(m))
        db.Execute("UPDATE T1_MOSHIDESYO SET SOSHINFLG = '1' WHERE MOSHIDENO = '00010001'")
        Assert.False(b.CheckSentMoshidesyo(m))
    End Sub

    <Fact>
    Public Sub DeleteAfterAYearOnlySearchUsesEachRowsMonth()
        ' The model's month is empty, yet the May row is deleted; its "202605" in the grid
        ' supplies the month.
        Add("00010001", month:="05")
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        g.Columns.Add(New DataGridViewCheckBoxColumn)
        g.Columns.Add("M_MOSHIDENO", "")
        g.Columns.Add("M_NENGETSU", "")
        g.Rows.Add(True, "00010001", "202605")
        Dim m As New MG014Model With {.SyoriYear = "2026", .SyoriMonth = "", .KaiCode = SettingFiles.HojinNo}
        Call New MG014Business().DeleteMoshide(g, m, 0, 1)
        Assert.Empty(Search())
    End Sub

    ''' <summary>
    ''' The key of an April 2026 application for MG013. Nothing is loaded until GetMoshidesyo is
    ''' called on it.
    ''' </summary>
    Private Function Edit(no As String) As MG013Model
        Return New MG013Model With {.MoshideNo = no, .SyoriYear = "2026", .SyoriMonth = "04", .KaiCode = SettingFiles.HojinNo,
                                    .MoshideKind = Constants.KBN_11_SYORYO}
    End Function

End Class
