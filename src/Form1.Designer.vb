<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SrcTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DesTextBox = New System.Windows.Forms.TextBox()
        Me.SrcButton = New System.Windows.Forms.Button()
        Me.DesButton = New System.Windows.Forms.Button()
        Me.StartButton = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SetupButton = New System.Windows.Forms.Button()
        Me.RegistButton = New System.Windows.Forms.Button()
        Me.SecretButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "変換元"
        '
        'SrcTextBox
        '
        Me.SrcTextBox.AllowDrop = True
        Me.SrcTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcTextBox.Location = New System.Drawing.Point(59, 19)
        Me.SrcTextBox.Name = "SrcTextBox"
        Me.SrcTextBox.Size = New System.Drawing.Size(402, 19)
        Me.SrcTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "変換先"
        '
        'DesTextBox
        '
        Me.DesTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesTextBox.Location = New System.Drawing.Point(59, 46)
        Me.DesTextBox.Name = "DesTextBox"
        Me.DesTextBox.Size = New System.Drawing.Size(402, 19)
        Me.DesTextBox.TabIndex = 3
        '
        'SrcButton
        '
        Me.SrcButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcButton.Location = New System.Drawing.Point(467, 17)
        Me.SrcButton.Name = "SrcButton"
        Me.SrcButton.Size = New System.Drawing.Size(75, 23)
        Me.SrcButton.TabIndex = 2
        Me.SrcButton.Text = "参　照"
        Me.SrcButton.UseVisualStyleBackColor = True
        '
        'DesButton
        '
        Me.DesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesButton.Location = New System.Drawing.Point(467, 44)
        Me.DesButton.Name = "DesButton"
        Me.DesButton.Size = New System.Drawing.Size(75, 23)
        Me.DesButton.TabIndex = 4
        Me.DesButton.Text = "参　照"
        Me.DesButton.UseVisualStyleBackColor = True
        '
        'StartButton
        '
        Me.StartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StartButton.Location = New System.Drawing.Point(468, 126)
        Me.StartButton.Name = "StartButton"
        Me.StartButton.Size = New System.Drawing.Size(75, 23)
        Me.StartButton.TabIndex = 8
        Me.StartButton.Text = "開　始"
        Me.StartButton.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(14, 88)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(529, 23)
        Me.ProgressBar.TabIndex = 10
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'SetupButton
        '
        Me.SetupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SetupButton.Location = New System.Drawing.Point(13, 126)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(75, 23)
        Me.SetupButton.TabIndex = 5
        Me.SetupButton.Text = "設　定"
        Me.SetupButton.UseVisualStyleBackColor = True
        '
        'RegistButton
        '
        Me.RegistButton.Location = New System.Drawing.Point(109, 126)
        Me.RegistButton.Name = "RegistButton"
        Me.RegistButton.Size = New System.Drawing.Size(75, 23)
        Me.RegistButton.TabIndex = 6
        Me.RegistButton.Text = "登　録"
        Me.RegistButton.UseVisualStyleBackColor = True
        '
        'SecretButton
        '
        Me.SecretButton.Location = New System.Drawing.Point(220, 126)
        Me.SecretButton.Name = "SecretButton"
        Me.SecretButton.Size = New System.Drawing.Size(42, 23)
        Me.SecretButton.TabIndex = 7
        Me.SecretButton.Text = "Button1"
        Me.SecretButton.UseVisualStyleBackColor = True
        Me.SecretButton.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 161)
        Me.Controls.Add(Me.SecretButton)
        Me.Controls.Add(Me.RegistButton)
        Me.Controls.Add(Me.SetupButton)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.StartButton)
        Me.Controls.Add(Me.DesButton)
        Me.Controls.Add(Me.SrcButton)
        Me.Controls.Add(Me.DesTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SrcTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "StrengthReplace Ver 1.00"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SrcTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SrcButton As System.Windows.Forms.Button
    Friend WithEvents DesButton As System.Windows.Forms.Button
    Friend WithEvents StartButton As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents RegistButton As System.Windows.Forms.Button
    Friend WithEvents SecretButton As System.Windows.Forms.Button

End Class
