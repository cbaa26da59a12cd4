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
        Me.components = New System.ComponentModel.Container
        Me.ButtonRelay1 = New System.Windows.Forms.Button
        Me.ButtonRelay2 = New System.Windows.Forms.Button
        Me.ButtonRelay3 = New System.Windows.Forms.Button
        Me.ButtonRelay4 = New System.Windows.Forms.Button
        Me.ButtonRelay5 = New System.Windows.Forms.Button
        Me.ButtonRelay6 = New System.Windows.Forms.Button
        Me.ButtonRelay7 = New System.Windows.Forms.Button
        Me.ButtonAllOn = New System.Windows.Forms.Button
        Me.ButtonAllOff = New System.Windows.Forms.Button
        Me.ComboBoxPortSelect = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxVer = New System.Windows.Forms.TextBox
        Me.TextBoxDcIn = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Led2 = New System.Windows.Forms.Button
        Me.Led3 = New System.Windows.Forms.Button
        Me.Led4 = New System.Windows.Forms.Button
        Me.Led5 = New System.Windows.Forms.Button
        Me.Led6 = New System.Windows.Forms.Button
        Me.Led7 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Led8 = New System.Windows.Forms.Button
        Me.ButtonRelay8 = New System.Windows.Forms.Button
        Me.Led1 = New System.Windows.Forms.Button
        Me.Led9 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonRelay1
        '
        Me.ButtonRelay1.Location = New System.Drawing.Point(22, 29)
        Me.ButtonRelay1.Name = "ButtonRelay1"
        Me.ButtonRelay1.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay1.TabIndex = 0
        Me.ButtonRelay1.Text = "Relay 1"
        Me.ButtonRelay1.UseVisualStyleBackColor = True
        '
        'ButtonRelay2
        '
        Me.ButtonRelay2.Location = New System.Drawing.Point(22, 58)
        Me.ButtonRelay2.Name = "ButtonRelay2"
        Me.ButtonRelay2.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay2.TabIndex = 1
        Me.ButtonRelay2.Text = "Relay 2"
        Me.ButtonRelay2.UseVisualStyleBackColor = True
        '
        'ButtonRelay3
        '
        Me.ButtonRelay3.Location = New System.Drawing.Point(22, 87)
        Me.ButtonRelay3.Name = "ButtonRelay3"
        Me.ButtonRelay3.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay3.TabIndex = 2
        Me.ButtonRelay3.Text = "Relay 3"
        Me.ButtonRelay3.UseVisualStyleBackColor = True
        '
        'ButtonRelay4
        '
        Me.ButtonRelay4.Location = New System.Drawing.Point(22, 116)
        Me.ButtonRelay4.Name = "ButtonRelay4"
        Me.ButtonRelay4.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay4.TabIndex = 3
        Me.ButtonRelay4.Text = "Relay 4"
        Me.ButtonRelay4.UseVisualStyleBackColor = True
        '
        'ButtonRelay5
        '
        Me.ButtonRelay5.Location = New System.Drawing.Point(22, 145)
        Me.ButtonRelay5.Name = "ButtonRelay5"
        Me.ButtonRelay5.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay5.TabIndex = 4
        Me.ButtonRelay5.Text = "Relay 5"
        Me.ButtonRelay5.UseVisualStyleBackColor = True
        '
        'ButtonRelay6
        '
        Me.ButtonRelay6.Location = New System.Drawing.Point(22, 174)
        Me.ButtonRelay6.Name = "ButtonRelay6"
        Me.ButtonRelay6.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay6.TabIndex = 5
        Me.ButtonRelay6.Text = "Relay 6"
        Me.ButtonRelay6.UseVisualStyleBackColor = True
        '
        'ButtonRelay7
        '
        Me.ButtonRelay7.Location = New System.Drawing.Point(22, 203)
        Me.ButtonRelay7.Name = "ButtonRelay7"
        Me.ButtonRelay7.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay7.TabIndex = 6
        Me.ButtonRelay7.Text = "Relay 7"
        Me.ButtonRelay7.UseVisualStyleBackColor = True
        '
        'ButtonAllOn
        '
        Me.ButtonAllOn.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.ButtonAllOn.Location = New System.Drawing.Point(58, 20)
        Me.ButtonAllOn.Name = "ButtonAllOn"
        Me.ButtonAllOn.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAllOn.TabIndex = 8
        Me.ButtonAllOn.Text = "All On"
        Me.ButtonAllOn.UseVisualStyleBackColor = True
        '
        'ButtonAllOff
        '
        Me.ButtonAllOff.Location = New System.Drawing.Point(58, 60)
        Me.ButtonAllOff.Name = "ButtonAllOff"
        Me.ButtonAllOff.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAllOff.TabIndex = 9
        Me.ButtonAllOff.Text = "All Off"
        Me.ButtonAllOff.UseVisualStyleBackColor = True
        '
        'ComboBoxPortSelect
        '
        Me.ComboBoxPortSelect.FormattingEnabled = True
        Me.ComboBoxPortSelect.Location = New System.Drawing.Point(58, 19)
        Me.ComboBoxPortSelect.Name = "ComboBoxPortSelect"
        Me.ComboBoxPortSelect.Size = New System.Drawing.Size(121, 21)
        Me.ComboBoxPortSelect.TabIndex = 12
        Me.ComboBoxPortSelect.Text = "Select Comm Port"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Port"
        '
        'TextBoxVer
        '
        Me.TextBoxVer.Location = New System.Drawing.Point(58, 52)
        Me.TextBoxVer.Name = "TextBoxVer"
        Me.TextBoxVer.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxVer.TabIndex = 14
        '
        'TextBoxDcIn
        '
        Me.TextBoxDcIn.Location = New System.Drawing.Point(58, 81)
        Me.TextBoxDcIn.Name = "TextBoxDcIn"
        Me.TextBoxDcIn.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxDcIn.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Version"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "DC In"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Led2
        '
        Me.Led2.Location = New System.Drawing.Point(103, 58)
        Me.Led2.Name = "Led2"
        Me.Led2.Size = New System.Drawing.Size(23, 23)
        Me.Led2.TabIndex = 19
        Me.Led2.UseVisualStyleBackColor = True
        '
        'Led3
        '
        Me.Led3.Location = New System.Drawing.Point(103, 87)
        Me.Led3.Name = "Led3"
        Me.Led3.Size = New System.Drawing.Size(23, 23)
        Me.Led3.TabIndex = 20
        Me.Led3.UseVisualStyleBackColor = True
        '
        'Led4
        '
        Me.Led4.Location = New System.Drawing.Point(103, 116)
        Me.Led4.Name = "Led4"
        Me.Led4.Size = New System.Drawing.Size(23, 23)
        Me.Led4.TabIndex = 21
        Me.Led4.UseVisualStyleBackColor = True
        '
        'Led5
        '
        Me.Led5.Location = New System.Drawing.Point(103, 145)
        Me.Led5.Name = "Led5"
        Me.Led5.Size = New System.Drawing.Size(23, 23)
        Me.Led5.TabIndex = 22
        Me.Led5.UseVisualStyleBackColor = True
        '
        'Led6
        '
        Me.Led6.Location = New System.Drawing.Point(103, 174)
        Me.Led6.Name = "Led6"
        Me.Led6.Size = New System.Drawing.Size(23, 23)
        Me.Led6.TabIndex = 23
        Me.Led6.UseVisualStyleBackColor = True
        '
        'Led7
        '
        Me.Led7.Location = New System.Drawing.Point(103, 203)
        Me.Led7.Name = "Led7"
        Me.Led7.Size = New System.Drawing.Size(23, 23)
        Me.Led7.TabIndex = 24
        Me.Led7.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Led9)
        Me.GroupBox1.Controls.Add(Me.Led8)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay8)
        Me.GroupBox1.Controls.Add(Me.Led1)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay1)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay2)
        Me.GroupBox1.Controls.Add(Me.Led7)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay3)
        Me.GroupBox1.Controls.Add(Me.Led6)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay4)
        Me.GroupBox1.Controls.Add(Me.Led5)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay5)
        Me.GroupBox1.Controls.Add(Me.Led4)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay6)
        Me.GroupBox1.Controls.Add(Me.Led3)
        Me.GroupBox1.Controls.Add(Me.ButtonRelay7)
        Me.GroupBox1.Controls.Add(Me.Led2)
        Me.GroupBox1.Location = New System.Drawing.Point(218, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 299)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Commandes Relais"
        '
        'Led8
        '
        Me.Led8.Location = New System.Drawing.Point(103, 232)
        Me.Led8.Name = "Led8"
        Me.Led8.Size = New System.Drawing.Size(23, 23)
        Me.Led8.TabIndex = 28
        Me.Led8.UseVisualStyleBackColor = True
        '
        'ButtonRelay8
        '
        Me.ButtonRelay8.Location = New System.Drawing.Point(22, 232)
        Me.ButtonRelay8.Name = "ButtonRelay8"
        Me.ButtonRelay8.Size = New System.Drawing.Size(75, 23)
        Me.ButtonRelay8.TabIndex = 27
        Me.ButtonRelay8.Text = "Relay 8"
        Me.ButtonRelay8.UseVisualStyleBackColor = True
        '
        'Led1
        '
        Me.Led1.Location = New System.Drawing.Point(103, 29)
        Me.Led1.Name = "Led1"
        Me.Led1.Size = New System.Drawing.Size(23, 23)
        Me.Led1.TabIndex = 26
        Me.Led1.UseVisualStyleBackColor = True
        '
        'Led9
        '
        Me.Led9.Location = New System.Drawing.Point(61, 265)
        Me.Led9.Name = "Led9"
        Me.Led9.Size = New System.Drawing.Size(23, 23)
        Me.Led9.TabIndex = 27
        Me.Led9.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBoxPortSelect)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBoxVer)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBoxDcIn)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 124)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Connect"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonAllOn)
        Me.GroupBox3.Controls.Add(Me.ButtonAllOff)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 157)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 101)
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Commandes ALL"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(70, 277)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 34)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 323)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "Form1"
        Me.Text = "Controle Power USB"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonRelay1 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay2 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay3 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay4 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay5 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay6 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay7 As System.Windows.Forms.Button
    Friend WithEvents ButtonAllOn As System.Windows.Forms.Button
    Friend WithEvents ButtonAllOff As System.Windows.Forms.Button
    Friend WithEvents ComboBoxPortSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVer As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDcIn As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Led2 As System.Windows.Forms.Button
    Friend WithEvents Led3 As System.Windows.Forms.Button
    Friend WithEvents Led4 As System.Windows.Forms.Button
    Friend WithEvents Led5 As System.Windows.Forms.Button
    Friend WithEvents Led6 As System.Windows.Forms.Button
    Friend WithEvents Led7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Led1 As System.Windows.Forms.Button
    Friend WithEvents Led9 As System.Windows.Forms.Button
    Friend WithEvents Led8 As System.Windows.Forms.Button
    Friend WithEvents ButtonRelay8 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
