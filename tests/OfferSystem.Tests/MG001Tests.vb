Imports Common

''' <summary>MG001: start, log in, import the initial settings.</summary>
Public Class MG001Tests
    Implements IDisposable

    Private ReadOnly db As New TestDb
    Private ReadOnly business As New MG001Business

    Public Sub Dispose() Implements IDisposable.Dispose
        db.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyDatabaseAsksForTheImportAndLetsInitIn()
        ' The start reads the database folder from mdb\Moushide.ini as text, "&" included.
        Dim ini As String = IO.Path.Combine(Application.StartupPath, "mdb", "Moushide.ini")
        ' The ini file is saved here and always written back in Finally, because the test edits it
        ' in place.
        Dim saved As String = IO.File.ReadAllText(ini)
        Try
            ' The element text is written in escaped form, "R&amp;D". SetAccessDbPath must
            ' unescape it and add the database file name, giving "R&D\Moushide.db".
            IO.File.WriteAllText(ini, saved.Replace("<accdbFilePath>mdb<", "<accdbFilePath>R&amp;D<"))
            OfferModule.SetAccessDbPath()
            Assert.Equal("R&D\Moushide.db", OfferModule.accessDbPath)
        Finally
            IO.File.WriteAllText(ini, saved)
            ' SetAccessDbPath changed the shared path, so it is pointed back at the test database
            ' before any business call.
            OfferModule.accessDbPath = db.Path
        End Try
        ' Nothing has been imported yet, so HasImportedSetting is false.
        Assert.False(business.HasImportedSetting())
        ' On an empty database, init/0000 logs in with supervisor rights and writes one logon row.
        business.DoLogin("init", "0000")
        Assert.Equal(Constants.KBN_01_SUPERVISOR, AppStorage.kengen)
        Assert.Equal(1, CInt(db.Scalar("SELECT COUNT(*) FROM T4_LOGONINFO WHERE TANTOCODE = 'init'")))
    End Sub

    <Fact>
    Public Sub ImportWritesEveryTableThenStaffLogInAndInitIsRefused()
        Call New SettingFiles().Import()
        Assert.True(business.HasImportedSetting())
        Assert.Equal("テスト化学株式会社", db.Scalar("SELECT HOJINNAME FROM M1_MOSHIDESYA"))

        business.DoLogin("0002", "pass2")
        Assert.Equal("0002", AppStorage.tantocode)
        Assert.Equal(Constants.KBN_01_PERSON, AppStorage.kengen)
        ' The second login does not add a logon row; the count stays at one for staff 0002.
        business.DoLogin("0002", "pass2")
        Assert.Equal(1, CInt(db.Scalar("SELECT COUNT(*) FROM T4_LOGONINFO WHERE TANTOCODE = '0002'")))

        ' Once settings are imported, init is refused with MGE018.
        Dim refused = Assert.Throws(Of BusinessException)(Sub() business.DoLogin("init", "0000"))
        Assert.Equal(New Utils().GetMessage("MGE018"), refused.Message)
    End Sub

    <Fact>
    Public Sub WrongPasswordAndUnknownCodeGiveMGE006()
        Call New SettingFiles().Import()
        Dim expected As String = New Utils().GetMessage("MGE006")
        ' A wrong password and an unknown code give the same MGE006 message.
        Assert.Equal(expected, Assert.Throws(Of BusinessException)(Sub() business.DoLogin("0001", "wrong")).Message)
        Assert.Equal(expected, Assert.Throws(Of BusinessException)(Sub() business.DoLogin("9999", "pass1")).Message)
    End Sub

    <Fact>
    Public Sub BadRowRefusesTheWholeImport()
        ' The second tanto.csv row has a five-digit code and an empty password, so the message
        ' names the file and both fields.
        Dim files As New SettingFiles({"0001," & Utils.GetSha256("pass1") & ",部,氏名,03-1111-2222,,,1",
                                       "00002,,部,氏名,03-1111-2222,,,1"})
        Dim ex = Assert.Throws(Of BusinessException)(Sub() files.Import())
        Assert.Contains("tanto.csv", ex.Message)
        Assert.Contains("パスワード", ex.Message)
        Assert.Contains("担当者コード", ex.Message)
        ' No company row was written, so a single bad row refuses the whole import.
        Assert.Equal(0, CInt(db.Scalar("SELECT COUNT(*) FROM M1_MOSHIDESYA")))
    End Sub

    <Fact>
    Public Sub MissingRequiredFileAndWrongHeaderAreNamed()
        Dim files As New SettingFiles
        ' Deleting a required file gives MFE007, which names the file.
        IO.File.Delete(IO.Path.Combine(files.Folder, "tantomoushide.csv"))
        Dim u As New Utils
        Assert.Equal(u.GetMessage("MFE007", "tantomoushide.csv"), Assert.Throws(Of BusinessException)(Sub() files.Import()).Message)
        ' A file that is present but has a wrong header gives MFE006 instead.
        files.Write("tantomoushide.csv", "担当者,会社コード,法人番号", "0001,C0001," & SettingFiles.HojinNo)
        Assert.Equal(u.GetMessage("MFE006", "tantomoushide.csv"), Assert.Throws(Of BusinessException)(Sub() files.Import()).Message)
    End Sub

End Class
