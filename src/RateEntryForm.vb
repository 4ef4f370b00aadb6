''' <summary>
''' A modal editor for a ConvertUnitList. OpenForm loads the list's items into a checkable list
''' view, and the user can add, replace, delete and reorder rows. The rows are written back into the
''' list only when the dialog ends with OK. Each row keeps its ConvertUnit in Tag, shows IsAvailable
''' as its check box and shows Description in a subitem. The text boxes feed MakeConvertUnit once
''' InputCheck passes, and selecting a row fills them again. OpenForm must set mConvertUnitList
''' before LoadList or SaveList runs.
''' </summary>
Public Class RateEntryForm

    '変換情報リスト
    Private mConvertUnitList As ConvertUnitList         '変換情報リスト

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' フォームを表示する
    ''' </summary>
    ''' <param name="cuList">現在のリスト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OpenForm(ByVal cuList As ConvertUnitList) As Boolean

        ' SaveList writes into the list stored here, and LoadList reads from it.
        mConvertUnitList = cuList
        LoadList()
        ' ShowDialog blocks until a menu handler sets DialogResult and closes the form. Any result
        ' other than OK skips SaveList, so edits to the rows are not copied back, and the caller
        ' gets False.
        If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then

            SaveList()
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub OKMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKMenuItem.Click
        ' This value is what makes ShowDialog in OpenForm return OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelMenuItem.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub UpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpButton.Click
        Dim lvi As ListViewItem             'ListViewのアイテム

        ' Only the first selected index is used. With nothing selected, nothing moves.
        If RateListView.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        '選択行取得
        Dim selectedIndex As Integer = RateListView.SelectedIndices(0)

        '移動不要
        If selectedIndex = 0 Then
            Exit Sub
        End If

        ' The same item object is removed and inserted one slot higher, so its Tag and check box
        ' move with it. For example, the row at index 2 ends up at index 1.
        lvi = RateListView.Items(selectedIndex)
        RateListView.Items.RemoveAt(selectedIndex)
        RateListView.Items.Insert(selectedIndex - 1, lvi)
    End Sub

    Private Sub DownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownButton.Click
        Dim lvi As ListViewItem                     'ListViewのアイテム

        If RateListView.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        '選択行取得
        Dim selectedIndex As Integer = RateListView.SelectedIndices(0)

        '移動不要
        If selectedIndex = RateListView.Items.Count - 1 Then
            Exit Sub
        End If

        ' After the removal, inserting at selectedIndex + 1 places the row after its old
        ' neighbour. For example, with 4 rows, index 1 moves to 2. Index 3 was already stopped
        ' above as the last row.
        lvi = RateListView.Items(selectedIndex)
        RateListView.Items.RemoveAt(selectedIndex)
        RateListView.Items.Insert(selectedIndex + 1, lvi)
    End Sub

    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim cu As ConvertUnit   '変換情報

        ' InputCheck shows its own message on failure, so here the handler simply adds nothing.
        If Not InputCheck() Then
            Exit Sub
        End If

        cu = MakeConvertUnit()
        ' No old unit is passed, so IsAvailable, IsSwap and Selected are not copied, and the new
        ' row's check box follows whatever a new ConvertUnit holds.
        RateListView.Items.Add(MakeListViewItem(cu))
    End Sub

    Private Sub ReplaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceButton.Click
        Dim cu As ConvertUnit                       '変換情報

        If RateListView.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        If Not InputCheck() Then
            Exit Sub
        End If

        '選択行取得
        Dim selectedIndex As Integer = RateListView.SelectedIndices(0)

        cu = CType(RateListView.Items(selectedIndex).Tag, ConvertUnit)
        ' Builds a new object from the text boxes, carries over IsSwap and Selected from the old
        ' one, and takes IsAvailable from the row's check box.
        cu = MakeConvertUnit(cu)
        cu.IsAvailable = RateListView.Items(selectedIndex).Checked

        ' Removing and inserting at the same index keeps the row order, while the Tag now points
        ' to the newly built ConvertUnit.
        RateListView.Items.RemoveAt(selectedIndex)
        RateListView.Items.Insert(selectedIndex, MakeListViewItem(cu))
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If RateListView.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        ' Only the first selected row is removed. The ConvertUnitList is not touched until
        ' SaveList runs.
        RateListView.Items.RemoveAt(RateListView.SelectedIndices(0))
    End Sub

    Private Sub RateListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateListView.SelectedIndexChanged
        ' When the selection is cleared, the text boxes keep their last values.
        If RateListView.SelectedIndices.Count <= 0 Then
            Exit Sub
        End If

        '選択行取得
        Dim selectedIndex As Integer = RateListView.SelectedIndices(0)

        Dim cu As ConvertUnit                       '変換情報
        cu = CType(RateListView.Items(selectedIndex).Tag, ConvertUnit)

        ' Filling the boxes from the selected row lets Replace edit that row's values.
        BaseRateTextBox.Text = cu.BaseRate.ToString()
        BaseUnitNameTextBox.Text = cu.BaseUnitName
        ResultRateTextBox.Text = cu.ResultRate.ToString()
        ResultUnitNameTextBox.Text = cu.ResultUnitName
    End Sub

    ''' <summary>
    ''' リストを読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadList()
        Dim cu As ConvertUnit                       '変換情報

        ' Clearing first keeps rows from a previous OpenForm call from piling up.
        RateListView.Items.Clear()
        For Each cu In mConvertUnitList.Items
            RateListView.Items.Add(MakeListViewItem(cu))
        Next
        ' The entry boxes start empty, so values from an earlier session don't carry over.
        BaseRateTextBox.Text = String.Empty
        BaseUnitNameTextBox.Text = String.Empty
        ResultRateTextBox.Text = String.Empty
        ResultUnitNameTextBox.Text = String.Empty
    End Sub

    ''' <summary>
    ''' リストを保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveList()
        Dim cu As ConvertUnit                       '変換情報
        Dim lvi As ListViewItem                     'ListViewのアイテム

        ' The list is rebuilt from the rows, so a view with no rows saves an empty list.
        mConvertUnitList.Items.Clear()
        ' Row order in the list view becomes the saved order, and check boxes are copied into
        ' IsAvailable.
        For Each lvi In RateListView.Items
            ' Tag holds the same ConvertUnit object the row was built from, so setting IsAvailable
            ' changes that object before it is re-added.
            cu = CType(lvi.Tag, ConvertUnit)
            cu.IsAvailable = lvi.Checked
            mConvertUnitList.Items.Add(cu)
        Next
    End Sub

    ''' <summary>
    ''' リストViewアイテム生成
    ''' </summary>
    ''' <param name="cu"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeListViewItem(ByVal cu As ConvertUnit) As ListViewItem
        Dim lvi As ListViewItem             'ListViewのアイテム

        lvi = New ListViewItem
        ' The first column shows only the check box. Description goes in the second column.
        lvi.Text = ""
        lvi.Checked = cu.IsAvailable
        lvi.SubItems.Add(cu.Description)
        ' Tag is how Replace, row selection and SaveList get back the ConvertUnit.
        lvi.Tag = cu

        Return lvi
    End Function

    ''' <summary>
    ''' 変換情報生成
    ''' </summary>
    ''' <param name="cu"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeConvertUnit(Optional ByVal cu As ConvertUnit = Nothing) As ConvertUnit
        Dim newCu As ConvertUnit                '新しい変換情報

        newCu = New ConvertUnit
        ' CDec assumes the text already passed CheckRate, and both callers run InputCheck first.
        newCu.BaseRate = CDec(BaseRateTextBox.Text)
        newCu.BaseUnitName = BaseUnitNameTextBox.Text
        newCu.ResultRate = CDec(ResultRateTextBox.Text)
        newCu.ResultUnitName = ResultUnitNameTextBox.Text
        ' When an old unit is given, its flags carry over. ReplaceButton then overwrites
        ' IsAvailable from the row's check box.
        If cu IsNot Nothing Then
            newCu.IsAvailable = cu.IsAvailable
            newCu.IsSwap = cu.IsSwap
            newCu.Selected = cu.Selected
        End If

        Return newCu
    End Function

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputCheck() As Boolean
        Dim ret As Boolean                      '戻り値
        ret = True

        ' AndAlso skips the later checks once one fails. For example, a base rate of "0" fails
        ' CheckRate, no other check runs, one message is shown and False is returned.
        ret = ret AndAlso CheckRate(BaseRateTextBox.Text)
        ret = ret AndAlso CheckUnitName(BaseUnitNameTextBox.Text)
        ret = ret AndAlso CheckRate(ResultRateTextBox.Text)
        ret = ret AndAlso CheckUnitName(ResultUnitNameTextBox.Text)
        If Not ret Then
            MessageBox.Show("入力値に誤りがあります。再度入力してください。")
        End If

        Return ret
    End Function

    ''' <summary>
    ''' レート入力チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckRate(ByVal value As String) As Boolean
        ' "12", "0.5" and "3.25" pass, while "0", "0.0", "05", ".5", "1." and "-1" fail.
        Return System.Text.RegularExpressions.Regex.IsMatch(value, "^([1-9][0-9]*(\.[0-9]+)?|0\.[0-9]*[1-9][0-9]*)$")
    End Function

    ''' <summary>
    ''' 単位名入力チェック
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckUnitName(ByVal value As String) As Boolean
        Return True
    End Function
End Class
