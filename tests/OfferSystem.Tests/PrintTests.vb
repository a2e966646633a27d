Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Common

''' <summary>MG019, MG020, CM1 and CM1_1: choose registered applications and print them to printData\print.pdf.</summary>
Public Class PrintTests
    Implements IDisposable

    Private Const Nengetsu As String = "202604"
    Private ReadOnly db As New TestDb
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "print_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly startFolder As String = Environment.CurrentDirectory

    Public Sub New()
        Call New SettingFiles().Import()
        AppStorage.tantocode = "0001"
        ' Registration goes through MG008Business, so the program id is set to that screen.
        AppStorage.pgid = "MG008"
        Directory.CreateDirectory(work)
        ' The program may be started from another folder than its own.
        Environment.CurrentDirectory = work
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The current directory is restored first, because work cannot be deleted on Windows while
        ' it is the process's current directory.
        Environment.CurrentDirectory = startFolder
        db.Dispose()
        Directory.Delete(work, True)
    End Sub

    ''' <summary>A one-page PDF that shows the given word.</summary>
    Private Function Pdf(word As String) As Byte()
        ' There are five objects: catalog, page tree, page, content stream and font. The stream's
        ' fixed text is 31 characters, 24 before the word and 7 after it, so "URAGAKI0001" gives
        ' /Length 42. The word must be ASCII with no parentheses or backslashes.
        Dim objs = {"<< /Type /Catalog /Pages 2 0 R >>",
                    "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                    "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
                    "<< /Length " & (31 + word.Length) & " >>" & vbLf & "stream" & vbLf & "BT /F1 24 Tf 72 720 Td (" & word & ") Tj ET" & vbLf & "endstream",
                    "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
        Dim sb As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i = 0 To objs.Length - 1
            ' Each offset is taken before its object is written. All text is ASCII, so the
            ' character count equals the byte offset.
            offsets.Add(sb.Length)
            sb.Append(i + 1).Append(" 0 obj" & vbLf).Append(objs(i)).Append(vbLf & "endobj" & vbLf)
        Next
        Dim xref = sb.Length
        ' The cross-reference table has one free entry 0 and then one in-use entry per object,
        ' each as a ten-digit offset, so it starts "0 6".
        sb.Append("xref" & vbLf & "0 " & (objs.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In offsets
            sb.Append(o.ToString("0000000000")).Append(" 00000 n " & vbLf)
        Next
        ' startxref points at the byte where "xref" begins, which was recorded before the table
        ' was written.
        sb.Append("trailer" & vbLf & "<< /Size " & (objs.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        Return Encoding.ASCII.GetBytes(sb.ToString)
    End Function

    Private Function WriteFile(name As String, bytes As Byte()) As String
        Dim p = Path.Combine(work, name)
        File.WriteAllBytes(p, bytes)
        Return p
    End Function

    ''' <summary>Registers an application as MG008's 登録 does (MG008.Display.vb SetModel, then InsMoshidesyo).</summary>
    Private Function Register(no As String, kind As String, Optional name As String = "エタノール↓2↑", Optional soseiRows As Integer = 1,
                              Optional uragaki As String = Nothing, Optional subfile As String = Nothing, Optional yotoproof As String = Nothing) As String
        Dim m As New MG008Model
        m.SyoriYear = "2026" : m.SyoriMonth = "04"
        m.KaiCode = SettingFiles.HojinNo
        m.MoshideNo = no
        m.MoshideKind = kind
        m.ShanaiNo = "S" & no
        m.ShanaiName = "申請者"
        m.Mohouhou = Constants.KBN_02_MANUFACTURE
        m.JigName = "第一工場"
        m.JigAddress = "神奈川県川崎市1-2"
        ' The name passes through EscapeString before it is stored. The print test shows what the
        ' marker characters become on paper.
        m.ButsuName = New Utils().EscapeString(name)
        m.Mosryo = "1234"
        m.Nendo = "2026"
        m.Sanko = "参考"
        m.YotoAddUkeNo = String.Empty
        m.ZenKajisseki = Constants.KBN_04_NO
        m.ZenMohouhou = String.Empty : m.ZenUkeNo = String.Empty : m.ZenKakunin = String.Empty
        m.ZenJisseki = String.Empty : m.ZenKankyoKakunin = String.Empty : m.ZenKankyoJisseki = String.Empty
        m.JotaiFlg = Constants.KBN_03_REGISTED
        m.UkeNo = String.Empty
        ' Without an uragaki word the field is a zero-length byte array.
        m.UragakiFile = If(uragaki Is Nothing, New Byte(-1) {}, Pdf(uragaki))
        ' The attachments are real PDF files under work, and the model keeps their paths.
        If subfile IsNot Nothing Then m.SubFile = WriteFile("s" & no & ".pdf", Pdf(subfile))
        If yotoproof IsNot Nothing Then m.yotoProof = WriteFile("y" & no & ".pdf", Pdf(yotoproof))
        ' Every application gets use codes 101 and 234, which print as "101、234".
        m.MoshidesyoModelYoto = New List(Of MoshidesyoYotoModel) From {
            New MoshidesyoYotoModel With {.Nengetsu = Nengetsu, .Moshideno = no, .Hojinno = SettingFiles.HojinNo, .Moshidekind = kind, .Rnbn = "1", .Yotocode = "101", .Oldflg = "0"},
            New MoshidesyoYotoModel With {.Nengetsu = Nengetsu, .Moshideno = no, .Hojinno = SettingFiles.HojinNo, .Moshidekind = kind, .Rnbn = "2", .Yotocode = "234", .Oldflg = "0"}}
        If kind = Constants.KBN_11_SYORYO Then
            m.MolFile = WriteFile("m" & no & ".mol", Encoding.ASCII.GetBytes(EntryTests.Ethanol))
            m.Seijyo = "無色透明の液体"
            m.MoshidesyoModelSei = New List(Of MoshidesyoSeiModel)
            ' soseiRows sets the number of composition rows, numbered 2-201 upward, so 12 rows end
            ' at 2-212.
            For i = 1 To soseiRows
                m.MoshidesyoModelSei.Add(New MoshidesyoSeiModel With {.Nengetsu = Nengetsu, .MoshideNo = no, .HojinNo = SettingFiles.HojinNo, .Moshidekind = kind,
                                         .Rnbn = i.ToString, .Kashinno = "2-" & (200 + i), .Kashinname = "成分" & i & "エタノール水溶液", .Mincontent = "10", .Maxcontent = "20"})
            Next
            m.LocName = String.Empty
            m.Polymer = "2" : m.Principal = "2" : m.Material = "2"
            m.ProcessNo = String.Empty
        Else
            m.MolFile = String.Empty
            m.Seijyo = String.Empty : m.LocName = String.Empty
            m.Polymer = String.Empty : m.Principal = String.Empty : m.Material = String.Empty
            ' Only the teiseisan kind gets a process number; "1234567" prints with its digits
            ' spaced out.
            m.ProcessNo = "1234567"
        End If
        Call New MG008Business().InsMoshidesyo(m)
        Return no
    End Function

    ''' <summary>The text of each page of a PDF (pdftotext).</summary>
    Private Function Pages(pdfPath As String) As String()
        ' pdftotext writes to standard output ("-") and separates pages with form feeds. The
        ' trailing form feed and line feed are trimmed so that no empty last page appears.
        Return Run("pdftotext", "-layout """ & pdfPath & """ -").TrimEnd(ChrW(12), ControlChars.Lf).Split(ChrW(12))
    End Function

    ''' <summary>The pages that hold a picture (pdfimages -list).</summary>
    Private Function PicturePages(pdfPath As String) As List(Of Integer)
        ' pdfimages -list starts with two header lines, and the first column of each following
        ' line is the 1-based page number. Distinct leaves one entry per page.
        Return Run("pdfimages", "-list """ & pdfPath & """").Split(ControlChars.Lf).Skip(2).
            Where(Function(l) l.Trim.Length > 0).Select(Function(l) CInt(l.Trim.Split(" "c)(0))).Distinct.ToList
    End Function

    Private Function Run(exe As String, args As String) As String
        Dim psi As New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        ' All output is read before WaitForExit, so a full output pipe cannot block the child
        ' process; both tools must be on the PATH.
        Using p = Process.Start(psi)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    <Fact>
    Public Sub MG019ListsTheMonthsApplicationsAndPrintsTheTickedOnes()
        Register("0001", Constants.KBN_11_SYORYO)
        Register("0002", Constants.KBN_11_SYORYO)
        ' The teiseisan form is registered so the search has one of the other kind to filter out:
        ' only 0001 and 0002 are listed.
        Register("0003", Constants.KBN_11_TEISEISAN)
        Dim model As New MG019Model With {.SyoriYear = "2026", .SyoriMonth = "04", .KaiCode = SettingFiles.HojinNo,
            .TourokuTouroku = True, .MoshideKind = Constants.KBN_11_SYORYO, .AllSelectBtnText = "全選択"}
        Dim b As New MG019Business
        b.GetSearchResult(model)
        Dim grid As New DataGridView
        grid.Columns.Add(New DataGridViewCheckBoxColumn)
        grid.Columns.Add("M_MOSHIDENO", "申出番号")
        For Each r As DataRow In model.SearchResult.Rows
            grid.Rows.Add(False, r("M_MOSHIDENO"))
        Next
        ' With nothing ticked, the list is empty.
        Assert.Empty(b.MakeMoshideNosList(grid, 0, 1))
        ' The first call ticks every row and changes the button text, and the second call clears
        ' them all again.
        b.AllCheckOrAllCancel(grid, 0, model)
        Assert.Equal("全選択解除", model.AllSelectBtnText)
        Assert.Equal({"0001", "0002"}, b.MakeMoshideNosList(grid, 0, 1))
        b.AllCheckOrAllCancel(grid, 0, model)
        Assert.Empty(b.MakeMoshideNosList(grid, 0, 1))
    End Sub

    ''' <summary>
    ''' Both sheets asked for, two applications: each form with its 別紙 sheets, then SUBFILE, YOTOPROOF and
    ''' URAGAKI, the next application after (five files merged in three pdfBox calls).
    ''' </summary>
    <Fact>
    Public Sub SyoryoPrintsEachFormWithItsSheetsAndAttachmentsInOrder()
        Register("0001", Constants.KBN_11_SYORYO, name:="ヘキサ↑1↓▲ｔｅｒｔ▼△２▽エタノール↓2↑", uragaki:="URAGAKI0001", subfile:="SUBFILE0001", yotoproof:="YOTOPROOF0001")
        Register("0002", Constants.KBN_11_SYORYO, name:="メタノール")
        Dim path As String
        Using cm As New CM1
            path = cm.MakeReports(New List(Of String) From {"0001", "0002"}, SettingFiles.HojinNo, Nengetsu, Constants.KBN_11_SYORYO, True, True, True)
        End Using
        Dim p = Pages(path)
        ' Trace: application 1 fills pages 0–5 with the form, name sheet, CM2 sheet, SUBFILE,
        ' YOTOPROOF and URAGAKI. Application 2 fills pages 6–8 with the form, name sheet and CM2.
        Assert.Equal(9, p.Length)
        For Each item In {"テスト化学株式会社", "第一工場", "神奈川県川崎市1-2", "1234.000", "101、234", "無色透明の液体", "2-201", "代表取締役 山田太郎", "佐藤花子"}
            Assert.Contains(item, p(0))
        Next
        ' Nendo 2026 prints as Reiwa year 8.
        Assert.Matches("令和\s+8\s+年度", p(0))
        Assert.Contains("別紙参照", p(0))
        ' The marked-up name prints without its arrow markers, and the marked "２" prints as "Ⅱ".
        Assert.Contains("ヘキサ1ｔｅｒｔⅡエタノール2", p(1))
        Assert.Contains("CM2", p(2))
        Assert.Equal({"SUBFILE0001", "YOTOPROOF0001", "URAGAKI0001"}, p.Skip(3).Take(3).Select(Function(t) t.Trim).ToArray)
        Assert.Contains("メタノール", p(7))
        ' The pictures sit on pages 3 and 9, which are the two CM2 sheets.
        Assert.Equal({3, 9}, PicturePages(path))
        ' No TMP folder is left under the startup path after printing.
        Assert.False(Directory.Exists(IO.Path.Combine(Application.StartupPath, "TMP")))
    End Sub

    ''' <summary>
    ''' No sheet asked for: a name over 50 characters and a composition over 200 go to CM3 and CM5 all the
    ''' same; the picture stays on the form; URAGAKI is left out.
    ''' </summary>
    <Fact>
    Public Sub SyoryoOverflowGoesToTheSheetsAndUragakiOnlyWhenAsked()
        Register("0001", Constants.KBN_11_SYORYO, name:=New String("ア"c, 51), soseiRows:=12, uragaki:="URAGAKI0001")
        Dim path As String
        Using cm As New CM1
            path = cm.MakeReports(New List(Of String) From {"0001"}, SettingFiles.HojinNo, Nengetsu, Constants.KBN_11_SYORYO, False, False, False)
        End Using
        Dim p = Pages(path)
        ' Three pages: the form, the CM3 name sheet and the CM5 composition sheet.
        Assert.Equal(3, p.Length)
        ' Both the long name and the long composition are replaced on the form by "別紙参照".
        Assert.Equal(2, Regex.Matches(p(0), "別紙参照").Count)
        Assert.Contains(New String("ア"c, 30), p(1))
        Assert.Contains("CM5", p(2))
        Assert.Contains("2-212", p(2))
        ' Without sheets the picture stays on page 1, the form.
        Assert.Equal({1}, PicturePages(path))
    End Sub

    <Fact>
    Public Sub TeiseisanPrintsFormNameSheetAndAttachments()
        Register("0003", Constants.KBN_11_TEISEISAN, name:=New String("ア"c, 60), uragaki:="URAGAKI0003", yotoproof:="YOTOPROOF0003")
        Dim path As String
        Using cm As New CM1_1
            path = cm.MakeReportsTeiseisan(New List(Of String) From {"0003"}, SettingFiles.HojinNo, Nengetsu, Constants.KBN_11_TEISEISAN, False, True)
        End Using
        Dim p = Pages(path)
        ' Four pages: the form, the CM3 name sheet, YOTOPROOF and URAGAKI. There is no SUBFILE,
        ' since none was registered.
        Assert.Equal(4, p.Length)
        For Each item In {"別紙参照", "1234.000", "テスト化学株式会社", "101、234", "佐藤花子"}
            Assert.Contains(item, p(0))
        Next
        Assert.Matches("令和\s+8\s+年度", p(0))
        Assert.Matches("1\s+2\s+3\s+4\s+5\s+6\s+7", p(0))
        Assert.Contains("CM3", p(1))
        Assert.Equal({"YOTOPROOF0003", "URAGAKI0003"}, p.Skip(2).Select(Function(t) t.Trim).ToArray)
    End Sub

    <Fact>
    Public Sub StaffWhoNoLongerExistsStopsThePrint()
        Register("0001", Constants.KBN_11_SYORYO)
        AppStorage.tantocode = "0002"
        ' 0002 is registered while staff 0002 is the current user, so it belongs to 0002, and that
        ' staff is then marked deleted.
        Register("0002", Constants.KBN_11_SYORYO)
        db.Execute("UPDATE M2_TANTO SET DELFLG = '" & Constants.KBN_07_DELETE & "' WHERE TANTOCODE = '0002'")
        Dim b As New MG020Business
        Assert.True(b.TantoExist(New List(Of String) From {"0001"}, SettingFiles.HojinNo, Nengetsu))
        Assert.False(b.TantoExist(New List(Of String) From {"0001", "0002"}, SettingFiles.HojinNo, Nengetsu))
        ' An application number not found in the given month also makes TantoExist false.
        Assert.False(b.TantoExist(New List(Of String) From {"0001"}, SettingFiles.HojinNo, "202605"))
    End Sub

    <Fact>
    Public Sub NendoPrintsAsTheReiwaYear()
        Dim u As New Utils
        ' 2019 maps to year 1 and 2026 to year 8, and an empty input gives an empty string.
        Assert.Equal("1", u.changeEraYear("2019"))
        Assert.Equal("8", u.changeEraYear("2026"))
        Assert.Equal("", u.changeEraYear(""))
    End Sub

End Class
