<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.SwapMenuItem = New System.Windows.Forms.MenuItem
        Me.MainMenuItem = New System.Windows.Forms.MenuItem
        Me.SelectRateMenuItem = New System.Windows.Forms.MenuItem
        Me.EntryRateMenuItem = New System.Windows.Forms.MenuItem
        Me.SeparateMenuItem1 = New System.Windows.Forms.MenuItem
        Me.CloseMenuItem = New System.Windows.Forms.MenuItem
        Me.BaseUnitNameLabel = New System.Windows.Forms.Label
        Me.ResultTextBox = New System.Windows.Forms.TextBox
        Me.ResultUnitNameLabel = New System.Windows.Forms.Label
        Me.Num1Button = New System.Windows.Forms.Button
        Me.Num2Button = New System.Windows.Forms.Button
        Me.Num3Button = New System.Windows.Forms.Button
        Me.Num4Button = New System.Windows.Forms.Button
        Me.Num5Button = New System.Windows.Forms.Button
        Me.Num6Button = New System.Windows.Forms.Button
        Me.Num7Button = New System.Windows.Forms.Button
        Me.Num8Button = New System.Windows.Forms.Button
        Me.Num9Button = New System.Windows.Forms.Button
        Me.Num0Button = New System.Windows.Forms.Button
        Me.DotButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.BaseTextBox = New ConvUnit.NumericTextBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.SwapMenuItem)
        Me.mainMenu1.MenuItems.Add(Me.MainMenuItem)
        '
        'SwapMenuItem
        '
        Me.SwapMenuItem.Text = "切替"
        '
        'MainMenuItem
        '
        Me.MainMenuItem.MenuItems.Add(Me.SelectRateMenuItem)
        Me.MainMenuItem.MenuItems.Add(Me.EntryRateMenuItem)
        Me.MainMenuItem.MenuItems.Add(Me.SeparateMenuItem1)
        Me.MainMenuItem.MenuItems.Add(Me.CloseMenuItem)
        Me.MainMenuItem.Text = "メニュー"
        '
        'SelectRateMenuItem
        '
        Me.SelectRateMenuItem.Text = "レート切替"
        '
        'EntryRateMenuItem
        '
        Me.EntryRateMenuItem.Text = "レート登録"
        '
        'SeparateMenuItem1
        '
        Me.SeparateMenuItem1.Text = "-"
        '
        'CloseMenuItem
        '
        Me.CloseMenuItem.Text = "終了"
        '
        'BaseUnitNameLabel
        '
        Me.BaseUnitNameLabel.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular)
        Me.BaseUnitNameLabel.Location = New System.Drawing.Point(170, 7)
        Me.BaseUnitNameLabel.Name = "BaseUnitNameLabel"
        Me.BaseUnitNameLabel.Size = New System.Drawing.Size(67, 35)
        '
        'ResultTextBox
        '
        Me.ResultTextBox.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular)
        Me.ResultTextBox.Location = New System.Drawing.Point(4, 52)
        Me.ResultTextBox.Name = "ResultTextBox"
        Me.ResultTextBox.ReadOnly = True
        Me.ResultTextBox.Size = New System.Drawing.Size(159, 35)
        Me.ResultTextBox.TabIndex = 1
        Me.ResultTextBox.TabStop = False
        Me.ResultTextBox.WordWrap = False
        '
        'ResultUnitNameLabel
        '
        Me.ResultUnitNameLabel.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular)
        Me.ResultUnitNameLabel.Location = New System.Drawing.Point(170, 52)
        Me.ResultUnitNameLabel.Name = "ResultUnitNameLabel"
        Me.ResultUnitNameLabel.Size = New System.Drawing.Size(67, 35)
        '
        'Num1Button
        '
        Me.Num1Button.Location = New System.Drawing.Point(19, 99)
        Me.Num1Button.Name = "Num1Button"
        Me.Num1Button.Size = New System.Drawing.Size(62, 34)
        Me.Num1Button.TabIndex = 2
        Me.Num1Button.Text = "1"
        '
        'Num2Button
        '
        Me.Num2Button.Location = New System.Drawing.Point(87, 99)
        Me.Num2Button.Name = "Num2Button"
        Me.Num2Button.Size = New System.Drawing.Size(62, 34)
        Me.Num2Button.TabIndex = 3
        Me.Num2Button.Text = "2"
        '
        'Num3Button
        '
        Me.Num3Button.Location = New System.Drawing.Point(155, 99)
        Me.Num3Button.Name = "Num3Button"
        Me.Num3Button.Size = New System.Drawing.Size(62, 34)
        Me.Num3Button.TabIndex = 4
        Me.Num3Button.Text = "3"
        '
        'Num4Button
        '
        Me.Num4Button.Location = New System.Drawing.Point(19, 139)
        Me.Num4Button.Name = "Num4Button"
        Me.Num4Button.Size = New System.Drawing.Size(62, 34)
        Me.Num4Button.TabIndex = 5
        Me.Num4Button.Text = "4"
        '
        'Num5Button
        '
        Me.Num5Button.Location = New System.Drawing.Point(87, 139)
        Me.Num5Button.Name = "Num5Button"
        Me.Num5Button.Size = New System.Drawing.Size(62, 34)
        Me.Num5Button.TabIndex = 6
        Me.Num5Button.Text = "5"
        '
        'Num6Button
        '
        Me.Num6Button.Location = New System.Drawing.Point(155, 139)
        Me.Num6Button.Name = "Num6Button"
        Me.Num6Button.Size = New System.Drawing.Size(62, 34)
        Me.Num6Button.TabIndex = 7
        Me.Num6Button.Text = "6"
        '
        'Num7Button
        '
        Me.Num7Button.Location = New System.Drawing.Point(19, 179)
        Me.Num7Button.Name = "Num7Button"
        Me.Num7Button.Size = New System.Drawing.Size(62, 34)
        Me.Num7Button.TabIndex = 8
        Me.Num7Button.Text = "7"
        '
        'Num8Button
        '
        Me.Num8Button.Location = New System.Drawing.Point(87, 179)
        Me.Num8Button.Name = "Num8Button"
        Me.Num8Button.Size = New System.Drawing.Size(62, 34)
        Me.Num8Button.TabIndex = 9
        Me.Num8Button.Text = "8"
        '
        'Num9Button
        '
        Me.Num9Button.Location = New System.Drawing.Point(155, 179)
        Me.Num9Button.Name = "Num9Button"
        Me.Num9Button.Size = New System.Drawing.Size(62, 34)
        Me.Num9Button.TabIndex = 10
        Me.Num9Button.Text = "9"
        '
        'Num0Button
        '
        Me.Num0Button.Location = New System.Drawing.Point(87, 219)
        Me.Num0Button.Name = "Num0Button"
        Me.Num0Button.Size = New System.Drawing.Size(62, 34)
        Me.Num0Button.TabIndex = 12
        Me.Num0Button.Text = "0"
        '
        'DotButton
        '
        Me.DotButton.Location = New System.Drawing.Point(155, 219)
        Me.DotButton.Name = "DotButton"
        Me.DotButton.Size = New System.Drawing.Size(62, 34)
        Me.DotButton.TabIndex = 13
        Me.DotButton.Text = "."
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(19, 219)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(62, 34)
        Me.ClearButton.TabIndex = 11
        Me.ClearButton.Text = "CLR"
        '
        'BaseTextBox
        '
        Me.BaseTextBox.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Regular)
        Me.BaseTextBox.Location = New System.Drawing.Point(4, 7)
        Me.BaseTextBox.Name = "BaseTextBox"
        Me.BaseTextBox.Size = New System.Drawing.Size(159, 35)
        Me.BaseTextBox.TabIndex = 0
        Me.BaseTextBox.WordWrap = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.BaseTextBox)
        Me.Controls.Add(Me.Num8Button)
        Me.Controls.Add(Me.Num4Button)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.DotButton)
        Me.Controls.Add(Me.Num0Button)
        Me.Controls.Add(Me.Num7Button)
        Me.Controls.Add(Me.Num6Button)
        Me.Controls.Add(Me.Num9Button)
        Me.Controls.Add(Me.Num3Button)
        Me.Controls.Add(Me.Num5Button)
        Me.Controls.Add(Me.Num2Button)
        Me.Controls.Add(Me.Num1Button)
        Me.Controls.Add(Me.ResultUnitNameLabel)
        Me.Controls.Add(Me.ResultTextBox)
        Me.Controls.Add(Me.BaseUnitNameLabel)
        Me.KeyPreview = True
        Me.Menu = Me.mainMenu1
        Me.Name = "MainForm"
        Me.Text = "ConvUnit"
        Me.ResumeLayout(False)

    End Sub

    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents BaseUnitNameLabel As System.Windows.Forms.Label
    Friend WithEvents ResultTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultUnitNameLabel As System.Windows.Forms.Label
    Friend WithEvents SwapMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents EntryRateMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SeparateMenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents CloseMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents Num1Button As System.Windows.Forms.Button
    Friend WithEvents Num2Button As System.Windows.Forms.Button
    Friend WithEvents Num3Button As System.Windows.Forms.Button
    Friend WithEvents Num4Button As System.Windows.Forms.Button
    Friend WithEvents Num5Button As System.Windows.Forms.Button
    Friend WithEvents Num6Button As System.Windows.Forms.Button
    Friend WithEvents Num7Button As System.Windows.Forms.Button
    Friend WithEvents Num8Button As System.Windows.Forms.Button
    Friend WithEvents Num9Button As System.Windows.Forms.Button
    Friend WithEvents Num0Button As System.Windows.Forms.Button
    Friend WithEvents DotButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents SelectRateMenuItem As System.Windows.Forms.MenuItem

    Friend WithEvents BaseTextBox As ConvUnit.NumericTextBox

End Class
