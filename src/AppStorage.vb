' Holds the signed-in session's user code, name, kengen, PC ID and program ID in shared fields, so
' the whole process sees one copy of each. The tantocode, pcid and pgid setters also pass each new
' value to LogManager, so later log entries carry it. shimei and kengen are only stored. Every
' value stays Nothing until it is assigned.
Imports Common

Public Class AppStorage

    ''' <summary>ユーザーID (利用業者ID) </summary>
    Private Shared _tantoCode As String
    Private Shared _pcId As String
    Private Shared _pgId As String
    Private Shared _shimei As String
    Private Shared _kengen As String

    ''' <summary>
    ''' 指定員コードを取得、設定する
    ''' </summary>
    ''' <value>ユーザーID</value>
    ''' <returns>ユーザーID</returns>
    Public Shared Property tantocode() As String
        Get
            Return _tantoCode
        End Get
        Set(ByVal value As String)
            _tantoCode = value
            ' Pushing the value on every set keeps the log's user ID in step with the stored one;
            ' writing _tantoCode directly would skip this.
            LogManager.SetLogPropertyUserId(value)
        End Set
    End Property

    Public Shared Property shimei() As String
        Get
            Return _shimei
        End Get
        Set(ByVal value As String)
            _shimei = value
        End Set
    End Property

    Public Shared Property kengen() As String
        Get
            Return _kengen
        End Get
        Set(ByVal value As String)
            _kengen = value
        End Set
    End Property

    ''' <summary>
    ''' PCIDを取得、設定する
    ''' </summary>
    ''' <value>PCID</value>
    ''' <returns>PCID</returns>
    Public Shared Property pcid() As String
        Get
            Return _pcId
        End Get
        Set(ByVal value As String)
            _pcId = value
            ' Same pattern as tantocode: the logger's PC ID follows each assignment.
            LogManager.SetLogPropertyPcId(value)
        End Set
    End Property

    ''' <summary>
    ''' PGIDを取得する
    ''' </summary>
    ''' <value>PGID</value>
    ''' <returns>PGID</returns>
    Public Shared Property pgid() As String
        Get
            Return _pgId
        End Get
        Set(ByVal value As String)
            _pgId = value
            LogManager.SetLogPropertyPgId(value)
        End Set
    End Property

End Class
