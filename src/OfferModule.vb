' Reads and updates settings in the XML file Moushide.ini, kept in the mdb folder under
' Application.StartupPath. SetAccessDbPath fills the module-wide accessDbPath, and the two
' preFolder routines read and rewrite one node. Each routine loads the file afresh, so nothing is
' cached between calls.
Imports System.Xml
Imports System.IO

Module OfferModule
    '20210622
    ''' <summary>iniファイルとmdbフォルダの名前</summary>
    Public Const INIT_FILE_FOLDER As String = "mdb"
    Public Const INIT_FILE_NAME As String = "Moushide.ini"

    ''' <summary>
    ''' The leading // makes XPath match the element at any depth, and SelectSingleNode takes the
    ''' first match.
    ''' </summary>
    Private Const FILE_PATH_NODE As String = "//accdbFilePath"
    Private Const FILE_NAME_NODE As String = "//accdbFileName"
    '20210707
    Private Const PRE_FOLDER_NODE As String = "//preFolder"

    ''' <summary>
    ''' Stays empty until SetAccessDbPath succeeds; for example, folder X and file name Y give X\Y.
    ''' </summary>
    Public accessDbPath As String = String.Empty

    Public Sub SetAccessDbPath()

        Dim objXmlDocument As New XmlDocument
        Dim folderPath As String = Application.StartupPath & "\" & INIT_FILE_FOLDER
        Dim iniFilePath As String = folderPath & "\" & INIT_FILE_NAME

        ' A missing folder or file is fatal here, unlike in GetPreInportFolder, which returns an
        ' empty string in those cases.
        If Not Directory.Exists(folderPath) Then
            Throw New Exception(folderPath & "が存在しません。")
        End If

        If Not File.Exists(iniFilePath) Then
            Throw New Exception(iniFilePath & "が存在しません。")
        End If

        objXmlDocument.Load(iniFilePath)

        ' Both nodes are required. SelectSingleNode returns Nothing for an absent node, and
        ' reading InnerText then throws.
        Dim accdbFilePath As String = objXmlDocument.SelectSingleNode(FILE_PATH_NODE).InnerText
        Dim accdbFileName As String = objXmlDocument.SelectSingleNode(FILE_NAME_NODE).InnerText

        accessDbPath = accdbFilePath & "\" & accdbFileName

    End Sub

    '20210707
    Public Function GetPreInportFolder() As String
        Dim objXmlDocument As New XmlDocument
        Dim preInportFolder As String
        Dim folderPath As String = Application.StartupPath & "\" & INIT_FILE_FOLDER
        Dim iniFilePath As String = folderPath & "\" & INIT_FILE_NAME

        If Not Directory.Exists(folderPath) Then
            Return String.Empty
        End If

        If Not File.Exists(iniFilePath) Then
            Return String.Empty
        End If

        objXmlDocument.Load(iniFilePath)

        ' The file's presence is checked above but the node's is not, so a file without a
        ' preFolder element makes this line throw.
        preInportFolder = objXmlDocument.SelectSingleNode(PRE_FOLDER_NODE).InnerText

        Return preInportFolder
    End Function

    '20210707
    Public Sub SetPreInportFolder(value As String)
        Dim objXmlDocument As New XmlDocument
        Dim folderPath As String = Application.StartupPath & "\" & INIT_FILE_FOLDER
        Dim iniFilePath As String = folderPath & "\" & INIT_FILE_NAME

        ' When the folder or file is missing, the value is dropped without notice; otherwise the
        ' whole document is saved back over the file.
        If Directory.Exists(folderPath) AndAlso File.Exists(iniFilePath) Then
            objXmlDocument.Load(iniFilePath)
            objXmlDocument.SelectSingleNode(PRE_FOLDER_NODE).InnerText = value
            objXmlDocument.Save(iniFilePath)
        End If
    End Sub

End Module
