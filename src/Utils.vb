''' <summary>
''' 申出システムのユーティリティ。プロジェクトの型・DBを使う共通処理（区分コード、受付番号、コンボ）を持つ。
''' </summary>
Public Class Utils
    Inherits Common.Utils

    ''' <summary>
    ''' 汎用区分マスタから区分コードを読み込み、Constants.KBN_xx_名称 に設定する
    ''' </summary>
    Public Sub GetKbnCode()
        ' The whole code list is read into dt inside the Using block. The connection is therefore
        ' disposed before the reflection loop runs.
        Dim dt As DataTable
        Using da As New UtilDataAccess(New DBAccess(OfferModule.accessDbPath))
            dt = da.GetKbnCodeList()
        End Using
        For Each row As DataRow In dt.Rows
            ' The property name is built as KBN_ & KBNID & _ & KBNNAME. For example, KBNID 01 with
            ' KBNNAME X looks up Constants.KBN_01_X. Rows with no matching public property are
            ' skipped silently.
            Dim prop = GetType(Constants).GetProperty("KBN_" & row("KBNID").ToString & "_" & row("KBNNAME").ToString)
            If prop IsNot Nothing Then
                ' Passing Nothing as the target means the property is a Shared one on Constants.
                ' The CODE value is passed as a String, so the property must accept a String.
                prop.SetValue(Nothing, row("CODE").ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 受付番号（法人番号＋年度下2桁＋連番4桁）を採番してモデルに設定する
    ''' </summary>
    ''' <param name="dt">同じ年度・法人の受付番号一覧</param>
    Public Sub GetUkeNo(dt As DataTable, model As MoshidesyoModel)
        ' Only the numbers already in use are collected, so gaps left by deleted numbers are
        ' visible when the numbering wraps.
        Dim used As New HashSet(Of Integer)
        For Each row As DataRow In dt.Rows
            Dim ukeno As String = row(0).ToString
            Dim no As Integer
            ' The sequence is read from characters 16 to 19 (Substring(15, 4)). Rows shorter than
            ' 19 characters, or with a non-numeric sequence, are ignored and never block a number.
            If ukeno.Length >= 19 AndAlso Integer.TryParse(ukeno.Substring(15, 4), no) Then
                used.Add(no)
            End If
        Next
        ' 最大値の次。9999を超えたら1から空いている番号（空きがなければ採番しない）
        Dim nextNo As Integer = If(used.Count = 0, 1, used.Max + 1)
        If nextNo > 9999 Then
            ' FirstOrDefault returns 0 when all of 1 to 9999 are taken. The check below then
            ' leaves model.UkeNo unchanged. For example, used {1, 9999} gives 10000, which wraps
            ' to 2.
            nextNo = Enumerable.Range(1, 9999).FirstOrDefault(Function(n) Not used.Contains(n))
        End If
        If nextNo > 0 Then
            ' The number is KaiCode, then the last two characters of Nendo, then the sequence
            ' padded to four digits, so 7 becomes 0007. Nendo must have at least two characters or
            ' Substring throws.
            model.UkeNo = model.KaiCode & model.Nendo.Substring(model.Nendo.Length - 2) & nextNo.ToString("0000")
        End If
    End Sub

    ''' <summary>
    ''' 処理年コンボ：登録済の過去の年と今年・来年
    ''' </summary>
    Public Sub SetSyoriYearComboBox(cmb As ComboBox)
        Dim thisYear As Integer = Date.Today.Year
        ' The SortedSet removes years that both the database and this list contain. It sorts by
        ' string comparison, which is chronological only while all entries have the same number of
        ' digits.
        Dim years As New SortedSet(Of String) From {thisYear.ToString, (thisYear + 1).ToString}
        Using da As New UtilDataAccess(New DBAccess(OfferModule.accessDbPath))
            For Each row As DataRow In da.GetShoriYearComboList(thisYear.ToString).Rows
                years.Add(row("NENGETSU").ToString)
            Next
        End Using
        ' The blank first entry lets the combo show no selection. The years follow in sorted
        ' order.
        Dim list As New List(Of String) From {""}
        list.AddRange(years)
        SetItems(cmb, list)
    End Sub

    ''' <summary>
    ''' 処理月コンボ：01～12
    ''' </summary>
    Public Sub SetSyoriMonthComboBox(cmb As ComboBox)
        Dim list As New List(Of String) From {""}
        ' The months are 01 to 12, zero-padded, so they match two-character stored values.
        list.AddRange(Enumerable.Range(1, 12).Select(Function(m) m.ToString("00")))
        SetItems(cmb, list)
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource. Both name the single VALUE column
    ''' that ValueList exposes, so each item is shown and returned as its own string.
    ''' </summary>
    Private Sub SetItems(cmb As ComboBox, items As List(Of String))
        Dim list As New ValueList
        list.AddRange(items)
        cmb.DisplayMember = ValueList.VALUE
        cmb.ValueMember = ValueList.VALUE
        cmb.DataSource = list
    End Sub

    ''' <summary>
    ''' 年・月コンボの値リスト。列VALUEは値そのもの。一覧にない値（DBNull等）を渡しても
    ''' GetItemTextがその値を返すよう、どの値からも読める列にしている。
    ''' </summary>
    Private Class ValueList
        Inherits List(Of String)
        Implements System.ComponentModel.ITypedList

        Public Const VALUE As String = "VALUE"

        ''' <summary>
        ''' Every binding sees exactly one column, VALUE, whatever listAccessors holds. This gives a
        ''' plain list of strings a named member to bind to.
        ''' </summary>
        Public Function GetItemProperties(listAccessors() As System.ComponentModel.PropertyDescriptor) As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ITypedList.GetItemProperties
            Return New System.ComponentModel.PropertyDescriptorCollection({New ValueProperty})
        End Function

        Public Function GetListName(listAccessors() As System.ComponentModel.PropertyDescriptor) As String Implements System.ComponentModel.ITypedList.GetListName
            Return String.Empty
        End Function

        ''' <summary>
        ''' The descriptor reads the list item itself rather than a member of it. A String item
        ''' therefore yields that String.
        ''' </summary>
        Private Class ValueProperty
            Inherits System.ComponentModel.PropertyDescriptor

            Public Sub New()
                MyBase.New(VALUE, Nothing)
            End Sub

            Public Overrides Function GetValue(component As Object) As Object
                ' DBNull is read as an empty string. Every other component, including values not
                ' in the list, is returned as it is.
                Return If(IsDBNull(component), String.Empty, component)
            End Function

            ''' <summary>
            ''' ComponentType is Object, so the descriptor accepts any component. It is read-only:
            ''' SetValue and ResetValue below do nothing.
            ''' </summary>
            Public Overrides ReadOnly Property ComponentType As Type = GetType(Object)
            Public Overrides ReadOnly Property IsReadOnly As Boolean = True
            Public Overrides ReadOnly Property PropertyType As Type = GetType(String)

            Public Overrides Function CanResetValue(component As Object) As Boolean
                Return False
            End Function

            Public Overrides Sub ResetValue(component As Object)
            End Sub

            Public Overrides Sub SetValue(component As Object, value As Object)
            End Sub

            Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
                Return False
            End Function
        End Class
    End Class

    ''' <summary>
    ''' 申出者コンボ：ログイン担当者の申出者（値：法人番号、表示：法人番号＋法人名）
    ''' </summary>
    Public Sub SetKaiCodeAndHojinNameCombBox(cmb As ComboBox)
        ' The DataSource is assigned inside the Using block. The returned table stays bound after
        ' the data access object is disposed. It must contain HOJINNAME and KAICODE columns.
        Using da As New UtilDataAccess(New DBAccess(OfferModule.accessDbPath))
            cmb.DisplayMember = "HOJINNAME"
            cmb.ValueMember = "KAICODE"
            cmb.DataSource = da.GetKaiCodeAndHojinName()
        End Using
    End Sub

End Class
