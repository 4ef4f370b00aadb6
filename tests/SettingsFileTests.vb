Imports System.IO
Imports Xunit

Public Class SettingsFileTests
    Inherits FormTest

    Private Shared Function Fields(ByVal list As ConvertUnitList) As String()
        ' All seven fields are joined with "|", so a comparison catches a change in any field or
        ' in the row order; Booleans appear as True or False.
        Return list.Items.Select(Function(u) String.Join("|", u.BaseRate, u.BaseUnitName, u.ResultRate, u.ResultUnitName, u.IsAvailable, u.IsSwap, u.Selected)).ToArray()
    End Function

    <Fact>
    Public Sub ClosingMainFormSavesEveryFieldInOrder()
        Dim expected = SaveRates()
        Dim main = OpenMain()
        main.SwapMenuItem.PerformClick()
        ' Swapping marks the selected row 1, so the expected copy gets IsSwap as well.
        expected.Items(1).IsSwap = True

        ' Closing the form is expected to write the file that Load reads back below.
        main.CloseMenuItem.PerformClick()

        Assert.Equal(Fields(expected), Fields(ConvertUnitList.Load(SettingsFile)))
    End Sub

    <Fact>
    Public Sub MissingOrBrokenFileLoadsEmptyAndIsOverwritten()
        ' The FormTest constructor has deleted the file, so Load returns an empty list.
        Assert.Empty(ConvertUnitList.Load(SettingsFile).Items)

        ' An element the unit doesn't know is skipped.
        File.WriteAllText(SettingsFile, "<ConvertUnitList><ConvertUnit><BaseRate>2</BaseRate><Note>x</Note><BaseUnitName>m</BaseUnitName></ConvertUnit></ConvertUnitList>")
        Assert.Equal("m", ConvertUnitList.Load(SettingsFile).Items.Single().BaseUnitName)

        ' A BaseRate that does not parse is expected to make Load return an empty list, with no
        ' partial rows.
        File.WriteAllText(SettingsFile, "<ConvertUnitList><ConvertUnit><BaseRate>x</BaseRate></ConvertUnit></ConvertUnitList>")
        Dim list = ConvertUnitList.Load(SettingsFile)
        Assert.Empty(list.Items)

        list.Add(1D, "in", 2.54D, "cm")
        list.Save()
        ' A rate added through Add is saved as available, not swapped and not selected, and Save
        ' overwrites the broken file.
        Assert.Equal({"1|in|2.54|cm|True|False|False"}, Fields(ConvertUnitList.Load(SettingsFile)))
    End Sub
End Class
