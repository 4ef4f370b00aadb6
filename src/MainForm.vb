' A unit-conversion form that reads its conversion units from an XML file beside the executable
' and lists the available ones in a rate menu. It builds the base number from key presses and
' on-screen buttons, then converts it with the selected unit into the result box. The shared
' mConvertUnitList is loaded in Load before the menu is built, is read by every later handler, and
' is saved when the form closes. Each change to BaseTextBox, whether typed, cleared or swapped,
' goes through TextChanged to Calc, so the result is always recomputed from the current text.
Imports System.Xml

Public Class MainForm

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.MainForm)
    End Sub

#End Region

    ''' <summary>
    ''' Set in MainForm_Load; Calc, CreateMenu, the swap and Closing all use it without a null
    ''' check.
    ''' </summary>
    Private mConvertUnitList As ConvertUnitList

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 設定ファイルのロード
        mConvertUnitList = ConvertUnitList.Load(GetSettingFileName)

        ' 読み込んだファイルの要素数が０の場合、登録フォームを開く
        If mConvertUnitList.Items.Count = 0 Then
            MessageBox.Show("レートが登録されていません。「レート登録」画面を表示しますので、レートを登録してください。")
            ' The return value is ignored here because CreateMenu runs right after and picks up
            ' any rates that were registered.
            RateEntryForm.OpenForm(mConvertUnitList)
        End If

        ' メインメニュー作成
        CreateMenu()

    End Sub

    Private Sub MainForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' 設定の更新
        mConvertUnitList.Save()
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' キーイベントの解釈：全選択
        Select Case e.KeyCode
            ' Selecting all the text lets the next digit replace the whole number, because
            ' SetTextBox writes through SelectedText.
            Case Keys.Up, Keys.Down
                ' テキスト全選択
                BaseTextBox.SelectionStart = 0
                BaseTextBox.SelectionLength = BaseTextBox.TextLength
                e.Handled = True
        End Select
    End Sub

    Private Sub MainForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' キーイベントの解釈：数値の追加
        Select Case e.KeyChar
            ' Backspace leaves Handled False so the default handling can still delete a character.
            Case ControlChars.Back  ' バックスペース

            Case "0"c To "9"c   ' 数字
                SetTextBox(e.KeyChar.ToString)
                e.Handled = True
            Case "."c          ' ドット（ピリオド）
                SetTextBox(e.KeyChar.ToString)
                e.Handled = True
            ' '#' is a second decimal-point key; SetTextBox maps it to '.'.
            Case "#"c          ' ドット（シャープ）
                SetTextBox(e.KeyChar.ToString)
                e.Handled = True
            Case "*"c          ' クリア（スター）
                SetTextBox(e.KeyChar.ToString)
                e.Handled = True
            ' Every other character is swallowed, so only digits, dot keys, '*' and backspace have
            ' any effect.
            Case Else         ' その他キャンセル
                e.Handled = True
        End Select
    End Sub

    Private Sub SwapMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SwapMenuItem.Click
        SwapConvertUnit()
    End Sub

    ''' <summary>
    ''' Wired with AddHandler in CreateMenu because the rate menu items are created at run time.
    ''' </summary>
    Private Sub SelectedRateMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeConvertUnit(CType(sender, MenuItem))
    End Sub

    Private Sub EntryRateMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EntryRateMenuItem.Click
        ' レート登録画面を開く
        If RateEntryForm.OpenForm(mConvertUnitList) Then
            ' レート登録成功時、メニュー再生成
            Me.CreateMenu()
        End If
    End Sub

    Private Sub CloseMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseMenuItem.Click
        ' 閉じる
        Me.Close()
    End Sub

    Private Sub BaseTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BaseTextBox.TextChanged
        ' ベースの数値が変更されたら計算
        Calc()
        BaseTextBox.Focus()
    End Sub

    Private Sub NumButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Num0Button.Click, Num1Button.Click, Num2Button.Click, Num3Button.Click, Num4Button.Click, Num5Button.Click, Num6Button.Click, Num7Button.Click, Num8Button.Click, Num9Button.Click, DotButton.Click
        ' 数値入力ボタン押下
        Dim btn As Button = CType(sender, Button)
        SetTextBox(btn.Text)
    End Sub

    Private Sub ClearButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        ' クリアボタン押下
        ClearTextBox()
    End Sub

    ''' <summary>
    ''' For example, an executable at C:\App\Conv.exe gives C:\App\Conv.xml.
    ''' </summary>
    Private Function GetSettingFileName() As String
        ' 設定ファイル名はEXEファイルと同じフォルダにある同名 + .XML
        Dim exec As Reflection.Assembly
        exec = Reflection.Assembly.GetExecutingAssembly
        Dim modulename As String = exec.ManifestModule.FullyQualifiedName
        Dim filename As String = System.IO.Path.ChangeExtension(modulename, "xml")
        Return filename
    End Function

    Private Sub SetTextBox(ByVal text As String)
        ' テキストを追加する
        Const [Default] = "0"
        Const ClearChar = "*"
        Const DotChar1 = "."
        Const DotChar2 = "#"

        Dim DoNotInput As Boolean = False

        Select Case text
            ' A "0" is ignored when the text is already exactly "0", which prevents "00".
            Case [Default]
                If BaseTextBox.Text = [Default] Then
                    DoNotInput = True
                End If
            Case ClearChar
                ClearTextBox()
                DoNotInput = True
            ' Both dot keys become '.', and a second dot is refused. On empty text the inserted
            ' value becomes "0.".
            Case DotChar1, DotChar2
                text = DotChar1
                If BaseTextBox.Text.IndexOf(DotChar1) >= 0 Then
                    DoNotInput = True
                End If
                If BaseTextBox.Text = "" Then
                    text = [Default] + DotChar1
                End If
        End Select

        If Not DoNotInput Then
            With BaseTextBox
                ' SelectedText inserts at the caret, replacing any selection, and raises
                ' TextChanged, which runs Calc.
                .SelectedText = text
                .Focus()
            End With
        End If
    End Sub

    Private Sub ClearTextBox()
        ' テキストを消去する
        With BaseTextBox
            ' Emptying the text raises TextChanged, and Calc then blanks the result.
            .Text = ""
            .Focus()
        End With
    End Sub

    Private Sub Calc()
        ' 計算メイン
        If BaseTextBox.Text = "" Then
            Me.ResultTextBox.Text = ""
        Else
            Dim baseval As Decimal
            Try
                ' Text that CDec cannot parse is reported in the result box instead of being
                ' converted.
                baseval = CDec(BaseTextBox.Text)
            Catch ex As System.InvalidCastException
                Me.ResultTextBox.Text = "変換不能"
                Exit Sub
            End Try

            Dim cu As ConvertUnit = mConvertUnitList.SelectedUnit
            If cu Is Nothing Then
                Me.ResultTextBox.Text = "定義なし"
            Else
                Try
                    ' A zero rate in the unit's division surfaces as DivideByZeroException and is
                    ' shown as a message.
                    Me.ResultTextBox.Text = cu.Convert(baseval).ToString
                Catch ex As DivideByZeroException
                    Me.ResultTextBox.Text = "ゼロ除算"
                End Try
            End If
        End If
    End Sub

    Private Sub CreateMenu()
        ' メインメニュー作成

        Dim selected As Boolean = False

        ' 現在のレート一覧メニューをクリア
        Me.SelectRateMenuItem.MenuItems.Clear()

        ' メニュー切り替え：使用可能なレートの分メニュー追加
        Dim cu As ConvertUnit
        For Each cu In mConvertUnitList.Items
            ' Units that are not available get no menu item, so they can never be chosen.
            If Not cu.IsAvailable Then Continue For
            Dim menu As New MenuItem
            menu.Text = cu.Description
            ' The unit flagged Selected is checked and its labels are set. If several are flagged,
            ' the last one's labels remain.
            If cu.Selected Then
                menu.Checked = True
                InitConvertUnit(cu)
                selected = True
            End If
            AddHandler menu.Click, AddressOf SelectedRateMenuItem_Click
            Me.SelectRateMenuItem.MenuItems.Add(menu)
        Next

        ' レートが選択されていない場合
        If Not selected AndAlso Me.SelectRateMenuItem.MenuItems.Count > 0 Then
            ' 先頭のレートを選択
            ChangeConvertUnit(Me.SelectRateMenuItem.MenuItems.Item(0))
        End If
    End Sub

    Private Sub ChangeConvertUnit(ByVal SelectedMenu As MenuItem)
        ' レートの切り替え

        ' 選択されたレートをセット
        Dim cu As ConvertUnit = mConvertUnitList.SetSelect(SelectedMenu.Text)

        ' メニューの選択状況を更新
        Dim mi As MenuItem
        For Each mi In Me.SelectRateMenuItem.MenuItems
            mi.Checked = False
        Next
        SelectedMenu.Checked = True

        ' レート初期化
        InitConvertUnit(cu)
    End Sub

    Private Sub SwapConvertUnit()
        ' 選択中のレートの単位の逆転を切り替え
        Dim cu As ConvertUnit = mConvertUnitList.SelectedUnit
        If cu Is Nothing Then Exit Sub

        cu.IsSwap = Not cu.IsSwap

        ' IsSwap is flipped before this assignment, so the TextChanged-driven Calc already uses
        ' the new direction. For example, a result of 15 becomes the new base value and is
        ' converted back.
        BaseTextBox.Text = ResultTextBox.Text
        BaseTextBox.SelectionStart = BaseTextBox.Text.Length

        ' This refreshes the labels for the new direction and recalculates a second time.
        InitConvertUnit(cu)
    End Sub

    Private Sub InitConvertUnit(ByVal cu As ConvertUnit)
        ' 単位名表示を更新
        Me.BaseUnitNameLabel.Text = cu.SwapBaseUnitName
        Me.ResultUnitNameLabel.Text = cu.SwapResultUnitName
        ' The menu caption shows the direction a swap would switch to, which is the reverse of the
        ' current labels.
        Me.SwapMenuItem.Text = String.Format("切替({0}→{1})", cu.SwapResultUnitName, cu.SwapBaseUnitName)

        ' 計算
        Calc()
    End Sub

End Class
