Imports Xunit

Public Class RateEntryFormTests
    Inherits FormTest

    ''' <summary>
    ''' The four boxes are only filled; the caller presses the button that acts on them.
    ''' </summary>
    Private Shared Sub Entry(ByVal d As RateEntryForm, ByVal baseRate As String, ByVal baseUnit As String, ByVal resultRate As String, ByVal resultUnit As String)
        d.BaseRateTextBox.Text = baseRate
        d.BaseUnitNameTextBox.Text = baseUnit
        d.ResultRateTextBox.Text = resultRate
        d.ResultUnitNameTextBox.Text = resultUnit
    End Sub

    Private Shared Sub Pick(ByVal d As RateEntryForm, ByVal row As Integer)
        ' Clearing first leaves exactly one row selected, even where the list allows several.
        d.RateListView.SelectedItems.Clear()
        d.RateListView.Items(row).Selected = True
    End Sub

    Private Shared Function Rows(ByVal d As Form) As String()
        ' Column 1 holds each rate's display text, such as 1kg←→2.2lb.
        Return DirectCast(d, RateEntryForm).RateListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Fact>
    Public Sub DialogEditsTheRatesAndMainFormRebuildsItsMenu()
        SaveRates()
        Dim main = OpenMain()
        ' The in/cm row is swapped before editing, so the final unit labels can show that Replace
        ' kept IsSwap.
        main.SwapMenuItem.PerformClick()
        Dim messages As New List(Of String)
        Dim refused As String() = Nothing
        Dim edit = Sub(f As Form)
                       Dim d = DirectCast(f, RateEntryForm)
                       Entry(d, "1", "m", "100", "cm")
                       d.AddButton.PerformClick()
                       ' Each of these base rates is expected to be refused with a message box and
                       ' to add no row, so after them the list still ends with the single m row.
                       For Each bad In {"05", "1.", "0", "0.0", ""}
                           Entry(d, bad, "m", "100", "cm")
                           d.AddButton.PerformClick()
                       Next
                       refused = Rows(d)
                       ' [kg, in, ft, m]: in becomes in/mm, ft is ticked and replaced, m moves up, in/mm down, kg goes.
                       Pick(d, 1)
                       Entry(d, "1", "in", "25.4", "mm")
                       d.ReplaceButton.PerformClick()
                       ' Ticking the unavailable ft row is what brings it into the rebuilt menu.
                       d.RateListView.Items(2).Checked = True
                       Pick(d, 2)
                       Entry(d, "1", "ft", "12", "in")
                       d.ReplaceButton.PerformClick()
                       Pick(d, 3)
                       ' After moving m up the order is [kg, in/mm, m, ft].
                       d.UpButton.PerformClick()
                       Pick(d, 1)
                       ' After moving in/mm down it is [kg, m, in/mm, ft], and the delete below
                       ' leaves [m, in/mm, ft].
                       d.DownButton.PerformClick()
                       Pick(d, 0)
                       d.DeleteButton.PerformClick()
                       d.OKMenuItem.PerformClick()
                   End Sub
        Dim readMessage = Sub(box As Form) messages.Add(CloseMessage(box))
        ' The dialog is answered first; the five message boxes open inside its own message loop
        ' and take the next five answers in turn.
        Answer(edit, readMessage, readMessage, readMessage, readMessage, readMessage)

        main.EntryRateMenuItem.PerformClick()

        Assert.Equal({"1kg←→2.2lb", "1in←→2.54cm", "1ft←→12in", "1m←→100cm"}, refused)
        Assert.Equal(Enumerable.Repeat("入力値に誤りがあります。再度入力してください。", 5), messages)
        Dim menu = RateMenu(main)
        Assert.Equal({"1m←→100cm", "1in←→25.4mm", "1ft←→12in"}, menu.Select(Function(m) m.Text))
        ' Replace kept the row's Selected and IsSwap.
        Assert.Equal({False, True, False}, menu.Select(Function(m) m.Checked))
        ' The selected row is now in/mm and still swapped, so the labels read mm then in.
        Assert.Equal({"mm", "in"}, {main.BaseUnitNameLabel.Text, main.ResultUnitNameLabel.Text})
    End Sub

    <Fact>
    Public Sub CancelLeavesTheRatesAsTheyWere()
        SaveRates()
        Dim main = OpenMain()
        Dim reopened As String() = Nothing
        Answer(Sub(f)
                   Dim d = DirectCast(f, RateEntryForm)
                   Pick(d, 0)
                   d.DeleteButton.PerformClick()
                   ' Cancel must discard the delete, so the second opening still lists all three
                   ' saved rows.
                   d.CancelMenuItem.PerformClick()
               End Sub,
               Sub(d)
                   reopened = Rows(d)
                   d.DialogResult = DialogResult.Cancel
               End Sub)

        main.EntryRateMenuItem.PerformClick()
        ' The second click opens a fresh dialog, which takes the second queued answer.
        main.EntryRateMenuItem.PerformClick()

        Assert.Equal({"1kg←→2.2lb", "1in←→2.54cm", "1ft←→12in"}, reopened)
    End Sub
End Class
