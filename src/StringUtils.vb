' Converts raw text between empty strings, Nothing, parsed numbers and bytes, and trims multi-line
' text to a row limit. Each converter first tests String.IsNullOrEmpty and parses only non-empty
' text.
Imports System.Text

Public Class StringUtils

    ''' <summary>
    ''' Maps Nothing to an empty string so CSV output never holds a null; non-empty text passes
    ''' through unchanged.
    ''' </summary>
    Public Shared Function getCsvValue(value As String) As String
        If String.IsNullOrEmpty(value) Then
            Return String.Empty
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' null再設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setValue(value As String) As String
        ' The reverse of getCsvValue: an empty string becomes Nothing.
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' int.Parse再設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setValueInt(value As String) As Integer
        ' Returning Nothing from an Integer function gives 0, so empty input yields 0, not a null;
        ' other text goes to Integer.Parse.
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        Else
            Return Integer.Parse(value)
        End If
    End Function

    ''' <summary>
    ''' decimal.Parse再設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setValueDec(value As String) As Decimal
        ' Likewise, empty input yields 0 as a Decimal.
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        Else
            Return Decimal.Parse(value)
        End If
    End Function

    ''' <summary>
    ''' バイナリ再設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function setValueBinaryForFile(value As String) As Byte()
        If String.IsNullOrEmpty(value) Then
            Return Nothing
        Else
            Return Utils.GetBinaryForFile(value)
        End If
    End Function

    ''' <summary>
    ''' 行数が複数場合、行数制限にあるように摘出規制
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CutStringRow(str As String, length As Integer) As String
        ' Splits on carriage returns; if there are more pieces than length, it keeps the first
        ' length pieces and rejoins them with AppendLine. E.g. "a", "b", "c" with length 2 gives
        ' "a" and "b", each followed by a newline. Otherwise the input is returned unchanged.
        Dim tmp As String = str
        Dim rows() As String = str.Split(ControlChars.Cr)
        If rows.Length > length Then
            Dim l As New List(Of String)
            l.AddRange(rows)
            l.RemoveRange(length, rows.Length - length)
            Dim b As New StringBuilder
            For Each s As String In l
                b.AppendLine(s)
            Next
            tmp = b.ToString
        End If
        Return tmp
    End Function

End Class
