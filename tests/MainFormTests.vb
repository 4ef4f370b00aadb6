Imports Microsoft.Win32
Imports Xunit

Public Class MainFormTests
    Inherits FormTest

    ''' <summary>
    ''' Sends a window message to the input box, as the keyboard does: WM_CHAR goes through the form's
    ''' KeyPress first, since KeyPreview is on.
    ''' </summary>
    Private Shared Sub Send(ByVal box As Control, ByVal msg As Integer, ByVal ParamArray codes As Integer())
        For Each code In codes
            ' OnMessage hands the message straight to the control's window procedure instead of
            ' posting it, so its effect, KeyPress included, is complete when this call returns.
            box.WindowTarget.OnMessage(Message.Create(box.Handle, msg, New IntPtr(code), IntPtr.Zero))
        Next
    End Sub

    Private Shared Sub Type(ByVal box As Control, ByVal text As String)
        Const WM_CHAR = &H102
        ' Each character becomes one WM_CHAR whose wParam is its UTF-16 code; for example, "7"
        ' sends 55.
        Send(box, WM_CHAR, text.Select(Function(c) AscW(c)).ToArray())
    End Sub

    <Fact>
    Public Sub StartAsksForRatesOrListsTheAvailableOnes()
        Dim message As String = Nothing
        Dim dialog As Form = Nothing
        ' The answers run in the order the windows open: first the message box that reports there
        ' are no rates, then the RateEntryForm it leads to, which is cancelled.
        Answer(Sub(box) message = CloseMessage(box), Sub(d)
                                                         dialog = d
                                                         d.DialogResult = DialogResult.Cancel
                                                     End Sub)
        OpenMain()
        Assert.Equal("レートが登録されていません。「レート登録」画面を表示しますので、レートを登録してください。", message)
        Assert.IsType(Of RateEntryForm)(dialog)

        SaveRates()
        Dim main = OpenMain()
        ' The ft row was saved as unavailable, so only two rates reach the menu; the in/cm row was
        ' saved as selected, so it is checked and fills the unit labels.
        Assert.Equal({"1kg←→2.2lb", "1in←→2.54cm"}, RateMenu(main).Select(Function(m) m.Text))
        Assert.Equal({False, True}, RateMenu(main).Select(Function(m) m.Checked))
        Assert.Equal({"in", "cm"}, {main.BaseUnitNameLabel.Text, main.ResultUnitNameLabel.Text})
    End Sub

    <Fact>
    Public Sub KeypadConvertsTheInput()
        SaveRates()
        Dim main = OpenMain()

        Press(main, "1", "0", ".", "6")

        Assert.Equal("10.6", main.BaseTextBox.Text)
        ' 10.6 × 2.54 = 26.924, and the result box is expected to show 26.92.
        Assert.Equal("26.92", main.ResultTextBox.Text)
    End Sub

    <Fact>
    Public Sub KeypadRefusesASecondZeroOrDotAndClears()
        SaveRates()
        Dim main = OpenMain()

        ' A dot on an empty box starts it as "0.", a second dot is ignored, and a second leading
        ' zero leaves "0".
        Press(main, ".")
        Assert.Equal("0.", main.BaseTextBox.Text)
        Press(main, ".", "5")
        Assert.Equal("0.5", main.BaseTextBox.Text)

        Press(main, "CLR")
        Assert.Equal({"", ""}, {main.BaseTextBox.Text, main.ResultTextBox.Text})

        Press(main, "0", "0")
        Assert.Equal("0", main.BaseTextBox.Text)
    End Sub

    <Fact>
    Public Sub KeyboardAddsDigitsSelectsAllAndClears()
        SaveRates()
        Dim main = OpenMain()
        Dim box = main.BaseTextBox

        ' The letter is dropped and "#" is expected to enter the dot, so "12a#5" gives 12.5; code
        ' 8 then removes the last character.
        Type(box, "12a#5")
        Assert.Equal("12.5", box.Text)
        Type(box, ChrW(8))
        Assert.Equal("12.", box.Text)

        Const WM_KEYDOWN = &H100
        ' Up is expected to select the whole input, so the next digit replaces it: 7 × 2.54 =
        ' 17.78.
        Send(box, WM_KEYDOWN, Keys.Up)
        Type(box, "7")
        Assert.Equal({"7", "17.78"}, {box.Text, main.ResultTextBox.Text})

        ' "*" is expected to clear both boxes, as CLR does.
        Type(box, "*")
        Assert.Equal({"", ""}, {box.Text, main.ResultTextBox.Text})
    End Sub

    <Fact>
    Public Sub SwapConvertsTheResultBack()
        SaveRates()
        Dim main = OpenMain()
        ' The swap item names the reverse of the current direction.
        Assert.Equal("切替(cm→in)", main.SwapMenuItem.Text)
        Press(main, "1", "0", ".", "6")

        main.SwapMenuItem.PerformClick()

        ' Swapping moves the result 26.92 into the input and converts it back: 26.92 ÷ 2.54 ≈
        ' 10.598, shown as 10.60.
        Assert.Equal({"26.92", "10.60"}, {main.BaseTextBox.Text, main.ResultTextBox.Text})
        Assert.Equal({"cm", "in"}, {main.BaseUnitNameLabel.Text, main.ResultUnitNameLabel.Text})
        Assert.Equal("切替(in→cm)", main.SwapMenuItem.Text)
    End Sub

    <Fact>
    Public Sub ChoosingARateChecksItAndRecomputes()
        SaveRates()
        Dim main = OpenMain()
        Press(main, "1", "0")

        RateMenu(main)(0).PerformClick()

        Assert.Equal({True, False}, RateMenu(main).Select(Function(m) m.Checked))
        Assert.Equal({"kg", "lb"}, {main.BaseUnitNameLabel.Text, main.ResultUnitNameLabel.Text})
        ' Row 0 is kg→lb, so the existing input 10 is recomputed as 10 × 2.2 = 22, shown as 22.0.
        Assert.Equal("22.0", main.ResultTextBox.Text)
    End Sub

    <Fact>
    Public Sub ResultShowsWhyNoNumberCanBeGiven()
        Dim list = SaveRates()
        For Each unit In list.Items
            unit.IsAvailable = False
            unit.Selected = False
        Next
        list.Save()
        ' Each OpenMain makes a new form whose Load reads the file just saved; with no available
        ' or selected rate, the result shows 定義なし.
        Dim main = OpenMain()
        Press(main, "5")
        Assert.Equal("定義なし", main.ResultTextBox.Text)

        list.Items(1).IsAvailable = True
        list.Items(1).Selected = True
        ' A zero base rate is expected to show ゼロ除算, and the same rate swapped is expected to show
        ' 変換不能.
        list.Items(1).BaseRate = 0
        list.Save()
        main = OpenMain()
        Press(main, "5")
        Assert.Equal("ゼロ除算", main.ResultTextBox.Text)

        main.SwapMenuItem.PerformClick()
        Assert.Equal("変換不能", main.ResultTextBox.Text)
    End Sub

    <Fact>
    Public Sub NumberBoxSwitchesTheKeypadWhileFocused()
        Const PhoneStatus = "Software\Sharp\PhoneStatus"
        SaveRates()
        Try
            Using key = Registry.CurrentUser.CreateSubKey(PhoneStatus)
                ' Focusing the number box is expected to write 7 to Status22, and focusing a
                ' keypad button is expected to restore 1.
                key.SetValue("Status22", 1)
            End Using
            Dim main = OpenMain()
            main.BaseTextBox.Focus()
            Assert.Equal(7, Registry.CurrentUser.OpenSubKey(PhoneStatus).GetValue("Status22"))
            main.Num1Button.Focus()
            Assert.Equal(1, Registry.CurrentUser.OpenSubKey(PhoneStatus).GetValue("Status22"))
        Finally
            ' The whole tree is removed even if an assertion fails, so the check below and later
            ' tests start with no key.
            Registry.CurrentUser.DeleteSubKeyTree("Software\Sharp")
        End Try

        ' With no key the boxes write nothing.
        Dim other = OpenMain()
        other.Num1Button.Focus()
        other.BaseTextBox.Focus()
        ' Neither focus change may create the key.
        Assert.Null(Registry.CurrentUser.OpenSubKey(PhoneStatus))
    End Sub
End Class
