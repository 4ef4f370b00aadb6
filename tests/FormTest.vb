Imports System.IO
Imports System.Reflection
Imports Xunit

' The forms share one settings file and Mono's one display connection, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the tests: starts each one without ConvUnit.xml, opens MainForm as Sub Main does, answers
''' the modal windows, and disposes every form it saw.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    ''' <summary>
    ''' The file MainForm reads and writes: ConvUnit.xml beside the ConvUnit.exe of the test output.
    ''' </summary>
    Protected Shared ReadOnly SettingsFile As String = Path.ChangeExtension(GetType(MainForm).Assembly.Location, "xml")

    Private ReadOnly mForms As New List(Of Form)
    Private ReadOnly mAnswers As New Queue(Of Action(Of Form))
    Private ReadOnly mAnswered As New List(Of Form)
    Private mFailure As Exception

    Protected Sub New()
        File.Delete(SettingsFile)
        AddHandler Application.Idle, AddressOf AnswerWindows
    End Sub

    ''' <summary>
    ''' Writes the settings file: 1 kg ←→ 2.2 lb, 1 in ←→ 2.54 cm (selected) and 1 ft ←→ 12 in (not
    ''' available).
    ''' </summary>
    Protected Shared Function SaveRates() As ConvertUnitList
        Dim list = ConvertUnitList.Load(SettingsFile)
        list.Add(1D, "kg", 2.2D, "lb")
        list.Add(1D, "in", 2.54D, "cm")
        list.Add(1D, "ft", 12D, "in")
        list.Items(1).Selected = True
        list.Items(2).IsAvailable = False
        list.Save()
        Return list
    End Function

    ''' <summary>
    ''' Shows a new MainForm, so that its Load runs.
    ''' </summary>
    Protected Function OpenMain() As MainForm
        Dim main As New MainForm()
        mForms.Add(main)
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Queues one answer for each modal window, in the order they open. ShowDialog and MessageBox.Show
    ''' block the test, so Application.Idle answers them from inside their own message loops.
    ''' </summary>
    Protected Sub Answer(ByVal ParamArray answers As Action(Of Form)())
        For Each a In answers
            mAnswers.Enqueue(a)
        Next
    End Sub

    Private Sub AnswerWindows(ByVal sender As Object, ByVal e As EventArgs)
        ' A hidden dialog counts again when it is shown again.
        mAnswered.RemoveAll(Function(f) Not f.Visible)
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o.Modal AndAlso o.Visible AndAlso Not mAnswered.Contains(o)).ToArray()
            mAnswered.Add(f)
            If Not mForms.Contains(f) Then mForms.Add(f)
            ' A window that no answer expects is cancelled, so that the test fails instead of hanging.
            Try
                If mAnswers.Count = 0 Then
                    f.DialogResult = DialogResult.Cancel
                Else
                    mAnswers.Dequeue()(f)
                End If
            Catch ex As Exception
                ' The window is cancelled so that the test goes on, and fails with this in Dispose.
                mFailure = If(mFailure, ex)
                f.DialogResult = DialogResult.Cancel
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads a message box's text and closes it with OK. Mono's message box paints its text itself and
    ''' keeps it in a field.
    ''' </summary>
    Protected Shared Function CloseMessage(ByVal box As Form) As String
        box.DialogResult = DialogResult.OK
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
    End Function

    ''' <summary>
    ''' The items of メニュー → レート切替.
    ''' </summary>
    Protected Shared Function RateMenu(ByVal main As MainForm) As MenuItem()
        Return main.SelectRateMenuItem.MenuItems.Cast(Of MenuItem)().ToArray()
    End Function

    ''' <summary>
    ''' Presses the buttons that carry these texts on MainForm's keypad.
    ''' </summary>
    Protected Shared Sub Press(ByVal main As MainForm, ByVal ParamArray keys As String())
        For Each k In keys
            main.Controls.OfType(Of Button)().Single(Function(b) b.Text = k).PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf AnswerWindows
        For Each f In mForms
            f.Dispose()
        Next
        ' Forms that Mono itself left undisposed are finalized now, while the display is still there.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If mFailure IsNot Nothing Then Throw mFailure
        Assert.Empty(mAnswers)
    End Sub
End Class
