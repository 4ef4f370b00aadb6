<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RateEntryForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.OKMenuItem = New System.Windows.Forms.MenuItem
        Me.CancelMenuItem = New System.Windows.Forms.MenuItem
        Me.RateListView = New System.Windows.Forms.ListView
        Me.IsAvailableColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.RateColumnHeader = New System.Windows.Forms.ColumnHeader
        Me.AddButton = New System.Windows.Forms.Button
        Me.ReplaceButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.UpButton = New System.Windows.Forms.Button
        Me.DownButton = New System.Windows.Forms.Button
        Me.BaseUnitNameTextBox = New System.Windows.Forms.TextBox
        Me.RateLabel = New System.Windows.Forms.Label
        Me.UnitNameLabel = New System.Windows.Forms.Label
        Me.BaseLabel = New System.Windows.Forms.Label
        Me.ResultUnitNameTextBox = New System.Windows.Forms.TextBox
        Me.ResultLabel = New System.Windows.Forms.Label
        Me.BaseRateTextBox = New ConvUnit.NumericTextBox
        Me.ResultRateTextBox = New ConvUnit.NumericTextBox
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.OKMenuItem)
        Me.mainMenu1.MenuItems.Add(Me.CancelMenuItem)
        '
        'OKMenuItem
        '
        Me.OKMenuItem.Text = "OK"
        '
        'CancelMenuItem
        '
        Me.CancelMenuItem.Text = "キャンセル"
        '
        'RateListView
        '
        Me.RateListView.CheckBoxes = True
        Me.RateListView.Columns.Add(Me.IsAvailableColumnHeader)
        Me.RateListView.Columns.Add(Me.RateColumnHeader)
        Me.RateListView.FullRowSelect = True
        Me.RateListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.RateListView.Location = New System.Drawing.Point(3, 98)
        Me.RateListView.Name = "RateListView"
        Me.RateListView.Size = New System.Drawing.Size(201, 128)
        Me.RateListView.TabIndex = 4
        Me.RateListView.View = System.Windows.Forms.View.Details
        '
        'IsAvailableColumnHeader
        '
        Me.IsAvailableColumnHeader.Text = "有効"
        Me.IsAvailableColumnHeader.Width = 40
        '
        'RateColumnHeader
        '
        Me.RateColumnHeader.Text = "レート"
        Me.RateColumnHeader.Width = 140
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(33, 232)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(53, 20)
        Me.AddButton.TabIndex = 7
        Me.AddButton.Text = "追加"
        '
        'ReplaceButton
        '
        Me.ReplaceButton.Location = New System.Drawing.Point(92, 232)
        Me.ReplaceButton.Name = "ReplaceButton"
        Me.ReplaceButton.Size = New System.Drawing.Size(53, 20)
        Me.ReplaceButton.TabIndex = 8
        Me.ReplaceButton.Text = "置換"
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(151, 232)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(53, 20)
        Me.DeleteButton.TabIndex = 9
        Me.DeleteButton.Text = "削除"
        '
        'UpButton
        '
        Me.UpButton.Location = New System.Drawing.Point(210, 137)
        Me.UpButton.Name = "UpButton"
        Me.UpButton.Size = New System.Drawing.Size(29, 20)
        Me.UpButton.TabIndex = 5
        Me.UpButton.Text = "↑"
        '
        'DownButton
        '
        Me.DownButton.Location = New System.Drawing.Point(210, 178)
        Me.DownButton.Name = "DownButton"
        Me.DownButton.Size = New System.Drawing.Size(29, 20)
        Me.DownButton.TabIndex = 6
        Me.DownButton.Text = "↓"
        '
        'BaseUnitNameTextBox
        '
        Me.BaseUnitNameTextBox.Location = New System.Drawing.Point(181, 29)
        Me.BaseUnitNameTextBox.Name = "BaseUnitNameTextBox"
        Me.BaseUnitNameTextBox.Size = New System.Drawing.Size(56, 21)
        Me.BaseUnitNameTextBox.TabIndex = 1
        '
        'RateLabel
        '
        Me.RateLabel.Location = New System.Drawing.Point(65, 6)
        Me.RateLabel.Name = "RateLabel"
        Me.RateLabel.Size = New System.Drawing.Size(109, 20)
        Me.RateLabel.Text = "レート"
        Me.RateLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UnitNameLabel
        '
        Me.UnitNameLabel.Location = New System.Drawing.Point(183, 6)
        Me.UnitNameLabel.Name = "UnitNameLabel"
        Me.UnitNameLabel.Size = New System.Drawing.Size(54, 20)
        Me.UnitNameLabel.Text = "単位"
        Me.UnitNameLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BaseLabel
        '
        Me.BaseLabel.Location = New System.Drawing.Point(4, 30)
        Me.BaseLabel.Name = "BaseLabel"
        Me.BaseLabel.Size = New System.Drawing.Size(55, 20)
        Me.BaseLabel.Text = "変換元："
        Me.BaseLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ResultUnitNameTextBox
        '
        Me.ResultUnitNameTextBox.Location = New System.Drawing.Point(181, 59)
        Me.ResultUnitNameTextBox.Name = "ResultUnitNameTextBox"
        Me.ResultUnitNameTextBox.Size = New System.Drawing.Size(56, 21)
        Me.ResultUnitNameTextBox.TabIndex = 3
        '
        'ResultLabel
        '
        Me.ResultLabel.Location = New System.Drawing.Point(4, 60)
        Me.ResultLabel.Name = "ResultLabel"
        Me.ResultLabel.Size = New System.Drawing.Size(55, 20)
        Me.ResultLabel.Text = "変換先："
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BaseRateTextBox
        '
        Me.BaseRateTextBox.Location = New System.Drawing.Point(65, 29)
        Me.BaseRateTextBox.Name = "BaseRateTextBox"
        Me.BaseRateTextBox.Size = New System.Drawing.Size(110, 21)
        Me.BaseRateTextBox.TabIndex = 0
        '
        'ResultRateTextBox
        '
        Me.ResultRateTextBox.Location = New System.Drawing.Point(65, 60)
        Me.ResultRateTextBox.Name = "ResultRateTextBox"
        Me.ResultRateTextBox.Size = New System.Drawing.Size(110, 21)
        Me.ResultRateTextBox.TabIndex = 2
        '
        'RateEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.ResultRateTextBox)
        Me.Controls.Add(Me.BaseRateTextBox)
        Me.Controls.Add(Me.UnitNameLabel)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.BaseLabel)
        Me.Controls.Add(Me.ResultUnitNameTextBox)
        Me.Controls.Add(Me.RateLabel)
        Me.Controls.Add(Me.BaseUnitNameTextBox)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ReplaceButton)
        Me.Controls.Add(Me.DownButton)
        Me.Controls.Add(Me.UpButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.RateListView)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "RateEntryForm"
        Me.Text = "レート登録 - ConvUnit"
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents OKMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents CancelMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RateListView As System.Windows.Forms.ListView
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents ReplaceButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents UpButton As System.Windows.Forms.Button
    Friend WithEvents DownButton As System.Windows.Forms.Button
    Friend WithEvents BaseUnitNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RateLabel As System.Windows.Forms.Label
    Friend WithEvents UnitNameLabel As System.Windows.Forms.Label
    Friend WithEvents BaseLabel As System.Windows.Forms.Label
    Friend WithEvents ResultUnitNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents IsAvailableColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents RateColumnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents BaseRateTextBox As ConvUnit.NumericTextBox
    Friend WithEvents ResultRateTextBox As ConvUnit.NumericTextBox

End Class
