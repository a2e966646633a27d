Imports System.Text

''' <summary>The rules the screens rest on: Common.Utils checks, messages, and DBAccess's parameters.</summary>
Public Class RuleTests
    Implements IDisposable

    Private ReadOnly db As New TestDb
    Private ReadOnly util As New Utils

    Public Sub Dispose() Implements IDisposable.Dispose
        db.Dispose()
    End Sub

    <Fact>
    Public Sub ScreenChecksAppendTheirMessageAndLeaveEmptyToTheRequiredCheck()
        Dim sb As New StringBuilder
        ' Empty input passes all three format checks and writes nothing to sb. The
        ' non-short-circuit And makes all three run, so an empty value is reported only by
        ' CheckRequired.
        Assert.True(util.CheckEngString("", "コード", sb) And util.CheckNumber("", "数量", sb) And util.CheckDigitFixed("", 13, "法人番号", sb))
        Assert.Equal("", sb.ToString)
        ' Each failing check appends one message line to sb, so the expected array below follows
        ' the order of these calls.
        Assert.False(util.CheckRequired("", "担当者コード", sb))
        Assert.False(util.CheckEngString("ab-1", "担当者コード", sb))
        Assert.False(util.CheckDigitDec("123.4567", 5, 3, "申出数量", sb))
        Assert.False(util.CheckValueRange("1000.5", 0, 1000, "申出数量", sb))
        Assert.False(util.CheckTelString("03(1111)2222", "電話番号", sb))
        Assert.False(util.CheckMailString("sato@", "メール", sb))
        ' Each message ends with a newline, so RemoveEmptyEntries drops the blank pieces and
        ' Take(6) compares exactly the six lines written so far.
        Assert.Equal({util.GetMessage("MGE001", "担当者コード"), util.GetMessage("MGE003", "担当者コード"),
                      util.GetMessage("MGE020", "申出数量", "5", "3"), util.GetMessage("MGE005", "申出数量", "0", "1000"),
                      util.GetMessage("MGE015", "電話番号"), util.GetMessage("MGE017", "メール")},
                     sb.ToString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries).Take(6).ToArray)
        ' Full-width text, including the ideographic space, must convert to EUC, while Hangul must
        ' be refused.
        Assert.True(util.CheckConvUnicodeToEuc("鈴木化学　ＡＢＣ"))
        Assert.False(util.CheckConvUnicodeToEuc("한글"))
        ' (5, 3) limits the integer and decimal digit counts, so a negative value with five
        ' integer and three decimal digits passes. The same tel check also accepts a postal-code
        ' shape. sb is not checked again after these calls.
        Assert.True(util.CheckDigitDec("-12345.123", 5, 3, "申出数量", sb) AndAlso util.CheckTelString("100-0001", "郵便番号", sb))
    End Sub

    <Fact>
    Public Sub FileChecksNameFileLineAndItem()
        Dim sb As New StringBuilder
        ' File checks add the file name and line number to each message. Here a five-digit code is
        ' checked against a limit of 4.
        Assert.False(util.FileCheckDigit("12345", 4, "担当者コード", 3, "tanto.csv", sb))
        ' FileCheckXor fails when both values are empty and passes when exactly one is filled.
        ' Only the failure adds a line, so sb ends up holding two messages.
        Assert.False(util.FileCheckXor("", "", "molファイル", "構造の参考となるファイル", 2, "moushidedata.csv", sb))
        Assert.True(util.FileCheckXor("a.mol", "", "molファイル", "構造の参考となるファイル", 2, "moushidedata.csv", sb))
        Assert.Equal(util.GetMessage("MFE005", "tanto.csv", "3", "担当者コード", "4") & Environment.NewLine &
                     util.GetMessage("MFE017", "moushidedata.csv", "2", "molファイル", "構造の参考となるファイル") & Environment.NewLine, sb.ToString)
    End Sub

    <Fact>
    Public Sub ConversionsKeepWhatTheFormsStore()
        ' Half-width letters, hyphen, space and kana become full-width. A kana followed by a
        ' separate voicing mark becomes one voiced character.
        Assert.Equal("Ａ－１　ミホン", util.ConvertHalfwidthToFullwidth("A-1 ﾐﾎﾝ"))
        Assert.Equal("ガ", util.ConvertHalfwidthToFullwidth("ｶﾞ"))
        Dim text As String = "1行目\2" & vbCrLf & "2行目"
        ' EscapeString must remove the line feed so the text fits on one line, and UnEscapeString
        ' must restore it. The backslash in the text checks that the escape character itself
        ' survives the round trip.
        Assert.Equal(text, util.UnEscapeString(util.EscapeString(text)))
        Assert.DoesNotContain(vbLf, util.EscapeString(text))
        Assert.Equal("8", util.changeEraYear("2026"))
        ' Versions are compared part by part, and an equal version does not count as old.
        Assert.True(util.IsOldVersion("7.01.09", "7.02.00"))
        Assert.False(util.IsOldVersion("7.02.00", "7.02.00"))
        ' The digest is expected as 64 uppercase hex characters.
        Assert.Equal("5E8DDF12003E1C1FC108FB4E290AF17B4E8CD79624D726B1235E18835931F661", Utils.GetSha256("password"))
    End Sub

    <Fact>
    Public Sub DBAccessStoresEmptyAsNullBindsARepeatedNameOnceAndRollsBack()
        ' This DBAccess keeps one connection and transaction across the insert, the query and the
        ' rollback.
        Dim dba As New DBAccess(db.Path)
        dba.BeginTran()
        dba.SqlCommandNew("INSERT INTO M2_TANTO (TANTOCODE, BUSHO, SHIMEI) VALUES (@TANTOCODE, @BUSHO, @SHIMEI)")
        dba.SqlCommandParametersAdd("TANTOCODE", OleDb.OleDbType.VarWChar, "0009")
        ' The empty BUSHO is stored as NULL, which is why the query filters on BUSHO IS NULL.
        dba.SqlCommandParametersAdd("BUSHO", OleDb.OleDbType.VarWChar, "")
        dba.SqlCommandParametersAdd("SHIMEI", OleDb.OleDbType.VarWChar, "名")
        dba.SqlCommandExecuteNonQuery()
        ' @X appears twice, but only one parameter is added. A count of 1 therefore shows that one
        ' value binds both places.
        dba.SqlAdapterNew("SELECT COUNT(*) AS C FROM M2_TANTO WHERE (TANTOCODE = @X OR SHIMEI = @X) AND BUSHO IS NULL")
        dba.AdpCommandParametersAdd("X", OleDb.OleDbType.VarWChar, "0009")
        Assert.Equal(1, CInt(dba.SqlAdapterFill().Tables(0).Rows(0)(0)))
        ' After the rollback, a separate connection through db sees no rows, so the insert was
        ' never committed.
        dba.Rollback()
        Assert.Equal(0, CInt(db.Scalar("SELECT COUNT(*) FROM M2_TANTO")))
    End Sub

    <Fact>
    Public Sub ClassificationCodesAreLoadedFromTheDatabase()
        ' These values come from the codes that TestDb's constructor loads, not from literals in
        ' Constants.
        Assert.Equal("1", Constants.KBN_01_SUPERVISOR)
        Assert.Equal("0", Constants.KBN_07_NOT_DELETE)
        Assert.Equal("1", Constants.KBN_03_TEMPORARILY)
        Assert.Equal("2", Constants.KBN_11_TEISEISAN)
    End Sub

End Class
