Imports System.Text
Imports Common

''' <summary>MG002 (own staff data) and MG003 (main menu), on an imported company and staff.</summary>
Public Class MenuTests
    Implements IDisposable

    Private ReadOnly db As New TestDb

    Public Sub New()
        ' Each test starts with the settings imported, so staff 0001 and 0002 and their passwords
        ' exist.
        Call New SettingFiles().Import()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        db.Dispose()
    End Sub

    <Fact>
    Public Sub MG002ChangesOwnDataAndPasswordAndTheNewPasswordLogsIn()
        Dim business As New MG002Business
        Dim model As New MG002Model With {.TantoCode = "0002"}
        business.GetTantoReseveInfo(model)
        Assert.Equal("鈴木一郎", model.Shimei)
        model.Shimei = "鈴木二郎"
        model.NewPassword = "newpw9"
        ' The new name is saved and the new password replaces the old one: the next two lines log
        ' in with the new password and are refused with the old.
        Assert.True(business.UpdPasswordInfo(model))
        Assert.Equal("鈴木二郎", db.Scalar("SELECT SHIMEI FROM M2_TANTO WHERE TANTOCODE = '0002'"))
        Call New MG001Business().DoLogin("0002", "newpw9")
        Assert.Throws(Of BusinessException)(Sub() Call New MG001Business().DoLogin("0002", "pass2"))
    End Sub

    <Fact>
    Public Sub MG002UpdateOfAVanishedStaffReportsFailure()
        ' Updating a staff code that does not exist returns False rather than throwing.
        Assert.False(New MG002Business().UpdTantoInfo(New MG002Model With {.TantoCode = "9999", .Shimei = "x"}))
    End Sub

    <Fact>
    Public Sub MG003CombosComeFromTheDatabaseAndLogoutSavesTheSelection()
        Call New MG001Business().DoLogin("0001", "pass1")
        Dim util As New Utils
        ' The combos are added to a form so that they get a BindingContext; a data-bound ComboBox
        ' only exposes SelectedValue and its items once it has one.
        Using company As New ComboBox, year As New ComboBox, month As New ComboBox, form As New Form
            form.Controls.AddRange({company, year, month})
            util.SetKaiCodeAndHojinNameCombBox(company)
            util.SetSyoriYearComboBox(year)
            util.SetSyoriMonthComboBox(month)
            Assert.Equal(SettingFiles.HojinNo, company.SelectedValue)
            Assert.Equal(SettingFiles.HojinNo & "テスト化学株式会社", company.Text)
            ' The month combo holds 13 items, one more than twelve months.
            Assert.Equal(13, month.Items.Count)
            year.SelectedValue = Date.Today.Year.ToString
            Assert.Equal(Date.Today.Year.ToString, year.Text)
            ' MG003's load presets an empty stored month through GetItemText
            Assert.Equal("", month.GetItemText(DBNull.Value))
        End Using

        Dim business As New MG003Business
        ' The month is saved as given, "04", and read back unchanged from the first row of
        ' GetShoriNenGetsuList.
        business.UpdLogOnInfo(New MG003Model With {.KaiCode = SettingFiles.HojinNo, .SyoriYear = "2026", .SyoriMonth = "04",
                                                   .MoshideKind = Constants.KBN_11_TEISEISAN})
        Dim saved As DataRow = business.GetShoriNenGetsuList().Rows(0)
        Assert.Equal({"2026", "04", Constants.KBN_11_TEISEISAN}, {saved("SYORI_YEAR"), saved("SYORI_MONTH"), saved("MOSHIDEKIND")})
        ' After the save, Login_Exist reports a stored logon row.
        Assert.True(business.Login_Exist())
    End Sub

    <Fact>
    Public Sub MG003DeleteAllMarksOnlyThatMonthOfThatCompany()
        ' The first two rows share the model's month and company. The third differs only in month
        ' and the fourth only in company, so these two must keep DELFLG 0.
        For Each row In {"202604|1234567890123|00010001", "202604|1234567890123|00010002", "202605|1234567890123|00010003", "202604|9999999999999|00010004"}
            Dim v = row.Split("|"c)
            ' The values are bound positionally to @P0, @P1 and @P2.
            db.Execute("INSERT INTO T1_MOSHIDESYO (NENGETSU, HOJINNO, MOSHIDENO, MOSHIDEKIND, DELFLG) VALUES (@P0, @P1, @P2, '1', '0')", v(0), v(1), v(2))
        Next
        ' SyoriMonth is "4" without padding, yet the rows of NENGETSU 202604 must match.
        Call New MG003Business().All_Del(New MG003Model With {.KaiCode = SettingFiles.HojinNo, .SyoriYear = "2026", .SyoriMonth = "4"})
        Dim flags = db.Query("SELECT MOSHIDENO, DELFLG, UPDDATE FROM T1_MOSHIDESYO ORDER BY MOSHIDENO")
        Assert.Equal({"1", "1", "0", "0"}, flags.Rows.Cast(Of DataRow).Select(Function(r) r("DELFLG").ToString))
        ' The deletion also stamps UPDDATE with a date value.
        Assert.IsType(Of Date)(flags.Rows(0)("UPDDATE"))
    End Sub

End Class
