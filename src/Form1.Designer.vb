<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ConvertButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PhoneCombo = New System.Windows.Forms.ComboBox()
        Me.SizeCombo = New System.Windows.Forms.ComboBox()
        Me.ColorCombo = New System.Windows.Forms.ComboBox()
        Me.InputPath = New System.Windows.Forms.TextBox()
        Me.OutputPath = New System.Windows.Forms.TextBox()
        Me.InputBrowse = New System.Windows.Forms.Button()
        Me.OutputBrowse = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ConvertButton
        '
        Me.ConvertButton.Location = New System.Drawing.Point(278, 164)
        Me.ConvertButton.Name = "ConvertButton"
        Me.ConvertButton.Size = New System.Drawing.Size(75, 23)
        Me.ConvertButton.TabIndex = 0
        Me.ConvertButton.Text = "Convert"
        Me.ConvertButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Phone:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Size:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Colors:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Input File:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Output File:"
        '
        'PhoneCombo
        '
        Me.PhoneCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PhoneCombo.FormattingEnabled = True
        Me.PhoneCombo.Items.AddRange(New Object() {"T26", "T28", "Other"})
        Me.PhoneCombo.Location = New System.Drawing.Point(94, 14)
        Me.PhoneCombo.Name = "PhoneCombo"
        Me.PhoneCombo.Size = New System.Drawing.Size(77, 21)
        Me.PhoneCombo.TabIndex = 6
        '
        'SizeCombo
        '
        Me.SizeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SizeCombo.Enabled = False
        Me.SizeCombo.FormattingEnabled = True
        Me.SizeCombo.Items.AddRange(New Object() {"132 x 64 pixels", "236 x 82 pixels"})
        Me.SizeCombo.Location = New System.Drawing.Point(94, 41)
        Me.SizeCombo.Name = "SizeCombo"
        Me.SizeCombo.Size = New System.Drawing.Size(134, 21)
        Me.SizeCombo.TabIndex = 7
        '
        'ColorCombo
        '
        Me.ColorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColorCombo.Enabled = False
        Me.ColorCombo.FormattingEnabled = True
        Me.ColorCombo.Items.AddRange(New Object() {"2 (black and white)", "4 (black, dark gray, light gray, white)"})
        Me.ColorCombo.Location = New System.Drawing.Point(94, 68)
        Me.ColorCombo.Name = "ColorCombo"
        Me.ColorCombo.Size = New System.Drawing.Size(244, 21)
        Me.ColorCombo.TabIndex = 8
        '
        'InputPath
        '
        Me.InputPath.Location = New System.Drawing.Point(94, 95)
        Me.InputPath.Name = "InputPath"
        Me.InputPath.Size = New System.Drawing.Size(386, 20)
        Me.InputPath.TabIndex = 9
        '
        'OutputPath
        '
        Me.OutputPath.Location = New System.Drawing.Point(94, 121)
        Me.OutputPath.Name = "OutputPath"
        Me.OutputPath.Size = New System.Drawing.Size(386, 20)
        Me.OutputPath.TabIndex = 10
        '
        'InputBrowse
        '
        Me.InputBrowse.Location = New System.Drawing.Point(495, 93)
        Me.InputBrowse.Name = "InputBrowse"
        Me.InputBrowse.Size = New System.Drawing.Size(75, 23)
        Me.InputBrowse.TabIndex = 11
        Me.InputBrowse.Text = "Browse..."
        Me.InputBrowse.UseVisualStyleBackColor = True
        '
        'OutputBrowse
        '
        Me.OutputBrowse.Location = New System.Drawing.Point(495, 119)
        Me.OutputBrowse.Name = "OutputBrowse"
        Me.OutputBrowse.Size = New System.Drawing.Size(75, 23)
        Me.OutputBrowse.TabIndex = 12
        Me.OutputBrowse.Text = "Browse..."
        Me.OutputBrowse.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 210)
        Me.Controls.Add(Me.OutputBrowse)
        Me.Controls.Add(Me.InputBrowse)
        Me.Controls.Add(Me.OutputPath)
        Me.Controls.Add(Me.InputPath)
        Me.Controls.Add(Me.ColorCombo)
        Me.Controls.Add(Me.SizeCombo)
        Me.Controls.Add(Me.PhoneCombo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ConvertButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "Convert PNG files to DOB files for Yealink Phones"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ConvertButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PhoneCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SizeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ColorCombo As System.Windows.Forms.ComboBox
    Friend WithEvents InputPath As System.Windows.Forms.TextBox
    Friend WithEvents OutputPath As System.Windows.Forms.TextBox
    Friend WithEvents InputBrowse As System.Windows.Forms.Button
    Friend WithEvents OutputBrowse As System.Windows.Forms.Button

End Class
