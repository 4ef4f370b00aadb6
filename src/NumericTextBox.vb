' A text box that puts a per-user input-mode value, stored under the current user's registry, into
' a fixed numeric mode while it has focus, and writes the earlier mode back when focus leaves. The
' constructor reads the value once, and a negative result from a missing subkey, a missing value
' or an error turns both focus handlers off. GotFocus keeps the mode that SetInputMode returns,
' and LostFocus writes that mode back, so the two handlers depend on running in that order.
Imports Microsoft.Win32

Public Class NumericTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Subkey under HKEY_CURRENT_USER that both registry helpers open.
    ''' </summary>
    Const C_REG_SUBKEY As String = "Software\Sharp\PhoneStatus"      'Sub Key
    Const C_REG_KEY As String = "Status22"      'Key
    Const C_INPUTMODE_NUMERIC As Integer = 7    '数字入力モード

    ''' <summary>
    ''' Any value of 0 or more enables the focus handlers. After GotFocus it holds the mode that was
    ''' stored before the switch.
    ''' </summary>
    Private mPrevInputMode As Integer = -1      '以前の入力モード

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        '入力モード取得
        mPrevInputMode = GetInputMode()
    End Sub

    ''' <summary>
    ''' フォーカス取得時（テキストボックスの入力モードを設定する）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NumericTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

        ' Stays at -1 when the read in the constructor failed, so focus changes then never touch
        ' the registry.
        If mPrevInputMode >= 0 Then
            '数字入力モードを設定
            mPrevInputMode = SetInputMode(C_INPUTMODE_NUMERIC)
        End If
    End Sub

    ''' <summary>
    ''' フォーカスを失ったとき（テキストボックスの入力モードを設定する）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NumericTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

        ' The return value of SetInputMode is dropped here, so mPrevInputMode keeps the mode
        ' recorded by GotFocus.
        If mPrevInputMode >= 0 Then
            '以前の入力モードを設定
            SetInputMode(mPrevInputMode)
        End If
    End Sub

    ''' <summary>
    ''' 入力モードの設定
    ''' </summary>
    ''' <param name="status">入力モード</param>
    ''' <returns>以前の入力モード</returns>
    ''' <remarks></remarks>
    Private Function SetInputMode(ByVal status As Integer) As Integer
        ' Returns the value read before any write. For example, with 3 stored and status 7, it
        ' writes 7 and returns 3. With 7 already stored it writes nothing and returns 7. If the
        ' subkey exists but the value is missing, it still writes and returns -1.
        Dim ret As Integer = -1     '戻り値
        Dim modekey As RegistryKey = Nothing    '入力モード

        '以前の入力モードを取得
        ret = GetInputMode()

        '現在の入力モードと同一の場合は何もしない
        If ret <> status Then
            Try
                '入力モード
                ' 読み取り専用 : False
                ' 書込可能 : True
                modekey = Registry.CurrentUser.OpenSubKey(C_REG_SUBKEY, True)
                ' A missing subkey gives -1 without writing, and the Finally block still runs.
                If modekey Is Nothing Then
                    Return -1
                End If
                '入力モード設定
                modekey.SetValue(C_REG_KEY, status)
            Catch e As System.Exception
                ' Any failure while opening or writing also gives -1, not the mode read earlier.
                Return -1
            Finally
                'キーをクローズします
                If modekey IsNot Nothing Then
                    ' Runs on every exit path, including the Return statements inside Try.
                    modekey.Close()
                End If
            End Try
        End If

        '以前の入力モードを返します
        Return ret
    End Function

    ''' <summary>
    ''' 入力モードの取得
    ''' </summary>
    ''' <returns>入力モード</returns>
    ''' <remarks></remarks>
    Private Function GetInputMode() As Integer
        Dim stat As Object = Nothing
        Dim modekey As RegistryKey = Nothing    '入力モード

        ' Opens the subkey read-only. Every failure below collapses to -1, which callers treat as
        ' "mode unavailable".
        Try
            '入力モード
            ' 読み取り専用 : True
            modekey = Registry.CurrentUser.OpenSubKey(C_REG_SUBKEY)
            If modekey Is Nothing Then
                Return -1
            End If
            '入力モード取得
            stat = modekey.GetValue(C_REG_KEY, Nothing)
            ' GetValue returns the given default, Nothing, when the value is absent.
            If stat Is Nothing Then
                Return -1
            End If

            ' A stored value that can't convert to Integer throws here, and the Catch turns that
            ' into -1.
            Return CType(stat, Integer)
        Catch e As System.Exception
            Return -1
        Finally
            'キーをクローズします
            If modekey IsNot Nothing Then
                modekey.Close()
            End If
        End Try
    End Function
End Class
