<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewWord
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtKanji = New System.Windows.Forms.TextBox
        Me.TxtKana = New System.Windows.Forms.TextBox
        Me.TxtEnglish = New System.Windows.Forms.TextBox
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Kanji"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Kana"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(4, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "English"
        '
        'TxtKanji
        '
        Me.TxtKanji.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.TxtKanji.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKanji.ForeColor = System.Drawing.Color.White
        Me.TxtKanji.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtKanji.Location = New System.Drawing.Point(64, 4)
        Me.TxtKanji.Name = "TxtKanji"
        Me.TxtKanji.Size = New System.Drawing.Size(220, 20)
        Me.TxtKanji.TabIndex = 0
        '
        'TxtKana
        '
        Me.TxtKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.TxtKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtKana.ForeColor = System.Drawing.Color.White
        Me.TxtKana.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TxtKana.Location = New System.Drawing.Point(64, 34)
        Me.TxtKana.Name = "TxtKana"
        Me.TxtKana.Size = New System.Drawing.Size(220, 20)
        Me.TxtKana.TabIndex = 1
        '
        'TxtEnglish
        '
        Me.TxtEnglish.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.TxtEnglish.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtEnglish.ForeColor = System.Drawing.Color.White
        Me.TxtEnglish.Location = New System.Drawing.Point(64, 64)
        Me.TxtEnglish.Name = "TxtEnglish"
        Me.TxtEnglish.Size = New System.Drawing.Size(220, 20)
        Me.TxtEnglish.TabIndex = 2
        '
        'BtnAdd
        '
        Me.BtnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAdd.ForeColor = System.Drawing.Color.White
        Me.BtnAdd.Location = New System.Drawing.Point(227, 92)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(57, 30)
        Me.BtnAdd.TabIndex = 3
        Me.BtnAdd.Text = "Add"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'frmNewWord
        '
        Me.AcceptButton = Me.BtnAdd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(292, 128)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtKanji)
        Me.Controls.Add(Me.TxtKana)
        Me.Controls.Add(Me.TxtEnglish)
        Me.Controls.Add(Me.BtnAdd)
        Me.Name = "frmNewWord"
        Me.Text = "Add New Word"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtKanji As System.Windows.Forms.TextBox
    Friend WithEvents TxtKana As System.Windows.Forms.TextBox
    Friend WithEvents TxtEnglish As System.Windows.Forms.TextBox
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
End Class
