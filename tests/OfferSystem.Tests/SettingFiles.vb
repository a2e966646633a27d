Imports System.IO
Imports System.Text

''' <summary>
''' Writes an initial-settings folder (initialData\*.csv in Shift_JIS) as an import would find it
''' after extracting the zip.
''' </summary>
Public Class SettingFiles

    ''' <summary>
    ''' The same corporate number links all three files. SettingsTests also uses it to find exported
    ''' image and PDF paths.
    ''' </summary>
    Public Const HojinNo As String = "1234567890123"

    ''' <summary>
    ''' Each instance gets a random folder whose last part is initialData, so an extracted zip with
    ''' initialData/ entries can replace it in the parent folder.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "init_" & Guid.NewGuid().ToString("N"), "initialData")

    ''' <summary>
    ''' tantoRows replaces the two default staff rows, and the header line is always written. Only
    ''' the three master files are created here.
    ''' </summary>
    Public Sub New(Optional tantoRows As String() = Nothing)
        Directory.CreateDirectory(Folder)
        Write("moushidesya.csv",
              "会社コード,法人名,代表者氏名,役職,住所,返送先郵便番号,返送先住所,返送先建物（物件名）,返送先企業名,返送先部署,返送先担当者,法人番号",
              "C0001,ﾃｽﾄ化学株式会社,山田太郎,代表取締役,東京都千代田区1-1,100-0001,東京都千代田区1-1,テストビル,テスト化学株式会社,環境安全部,佐藤花子," & HojinNo)
        Write("tanto.csv", {"担当者コード,パスワード,部署,氏名,電話番号,ファックス,メールアドレス,権限"}.Concat(
              If(tantoRows, {"0001," & Utils.GetSha256("pass1") & ",環境安全部,佐藤花子,03-1111-2222,,sato@example.jp,1",
                             "0002," & Utils.GetSha256("pass2") & ",研究所,鈴木一郎,03-1111-3333,,suzuki@example.jp,2"})).ToArray)
        Write("tantomoushide.csv", "担当者コード,会社コード,法人番号", "0001,C0001," & HojinNo, "0002,C0001," & HojinNo)
    End Sub

    Public Sub Write(name As String, ParamArray lines As String())
        ' Code page 932 is Shift_JIS. Writing it on .NET Core or later needs the code-pages
        ' encoding provider registered.
        File.WriteAllLines(Path.Combine(Folder, name), lines, Encoding.GetEncoding(932))
    End Sub

    ''' <summary>
    ''' The import of MG001's 初期設定情報取込 button: read every file, check every file, then write.
    ''' </summary>
    Public Sub Import()
        ' All six files are read first, then all six are checked, and only then is anything
        ' written. The sosei and yoto checks take t1 so their rows can be matched against the
        ' parent applications.
        Dim b As New MG001Business
        Dim p As String = Folder & Path.DirectorySeparatorChar
        Dim m1 = b.getSettingMoushidesya(p & "moushidesya.csv")
        Dim m2 = b.getSettingTanto(p & "tanto.csv")
        Dim m3 = b.getSettingTantomoushide(p & "tantomoushide.csv")
        Dim t1 = b.getSettingRenraku(p & "moushidedata.csv")
        Dim t7 = b.getSettingRenrakuSei(p & "moushide_sosei.csv")
        Dim t8 = b.getSettingRenrakuYoto(p & "moushide_yoto.csv")
        b.CheckSettingMoushidesya("moushidesya.csv", m1)
        b.CheckSettingTanto("tanto.csv", m2)
        b.CheckSettingTantomoushide("tantomoushide.csv", m3)
        b.CheckSettingRenraku("moushidedata.csv", t1)
        b.CheckSettingRenrakuSei("moushide_sosei.csv", t7, t1)
        b.CheckSettingRenrakuYoto("moushide_yoto.csv", t8, t1)
        b.InsDataForSetting(m1, m2, m3, t1, t7, t8, 0, 0)
    End Sub

End Class
