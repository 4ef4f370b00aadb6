Imports Xunit

Public Class MainFormTests
    Inherits FormTest

    ''' <summary>
    ''' Writes the settings file with 1 in ←→ 2.54 cm, selected.
    ''' </summary>
    Private Shared Sub SaveInchToCentimetre()
        Dim list = ConvertUnitList.Load(SettingsFile)
        list.Add(1D, "in", 2.54D, "cm")
        list.Items(0).Selected = True
        list.Save()
    End Sub

    <Fact>
    Public Sub KeypadConvertsTheInput()
        SaveInchToCentimetre()
        Dim main = OpenMain()

        Press(main, "1", "0", ".", "6")

        Assert.Equal("10.6", main.BaseTextBox.Text)
        Assert.Equal("26.92", main.ResultTextBox.Text)
    End Sub
End Class
