<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTabelleEinfügen
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Überschrift As System.Windows.Forms.TextBox
	Public WithEvents Zellenabstand As System.Windows.Forms.TextBox
	Public WithEvents Textabstand As System.Windows.Forms.TextBox
    Public WithEvents Rahmenfarbe As System.Windows.Forms.PictureBox
	Public WithEvents Rahmenstärke As System.Windows.Forms.TextBox
	Public WithEvents Hintergrundfarbe As System.Windows.Forms.PictureBox
	Public WithEvents AusrichtungCombo As System.Windows.Forms.ComboBox
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents AbbrechenButton As System.Windows.Forms.Button
	Public WithEvents OkButton As System.Windows.Forms.Button
	Public WithEvents Breite As System.Windows.Forms.TextBox
	Public WithEvents BreiteCheck As System.Windows.Forms.CheckBox
	Public WithEvents Spalten As System.Windows.Forms.TextBox
	Public WithEvents Zeilen As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Überschrift = New System.Windows.Forms.TextBox
        Me.Zellenabstand = New System.Windows.Forms.TextBox
        Me.Textabstand = New System.Windows.Forms.TextBox
        Me.Rahmenfarbe = New System.Windows.Forms.PictureBox
        Me.Rahmenstärke = New System.Windows.Forms.TextBox
        Me.Hintergrundfarbe = New System.Windows.Forms.PictureBox
        Me.AusrichtungCombo = New System.Windows.Forms.ComboBox
        Me.Line2 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.AbbrechenButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Breite = New System.Windows.Forms.TextBox
        Me.BreiteCheck = New System.Windows.Forms.CheckBox
        Me.Spalten = New System.Windows.Forms.TextBox
        Me.Zeilen = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        CType(Me.Rahmenfarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Hintergrundfarbe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Überschrift)
        Me.Frame2.Controls.Add(Me.Zellenabstand)
        Me.Frame2.Controls.Add(Me.Textabstand)
        Me.Frame2.Controls.Add(Me.Rahmenfarbe)
        Me.Frame2.Controls.Add(Me.Rahmenstärke)
        Me.Frame2.Controls.Add(Me.Hintergrundfarbe)
        Me.Frame2.Controls.Add(Me.AusrichtungCombo)
        Me.Frame2.Controls.Add(Me.Line2)
        Me.Frame2.Controls.Add(Me.Line1)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 80)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(497, 140)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Layout"
        '
        'Überschrift
        '
        Me.Überschrift.AcceptsReturn = True
        Me.Überschrift.BackColor = System.Drawing.SystemColors.Window
        Me.Überschrift.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Überschrift.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Überschrift.Location = New System.Drawing.Point(96, 104)
        Me.Überschrift.MaxLength = 0
        Me.Überschrift.Name = "Überschrift"
        Me.Überschrift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Überschrift.Size = New System.Drawing.Size(384, 20)
        Me.Überschrift.TabIndex = 6
        '
        'Zellenabstand
        '
        Me.Zellenabstand.AcceptsReturn = True
        Me.Zellenabstand.BackColor = System.Drawing.SystemColors.Window
        Me.Zellenabstand.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Zellenabstand.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Zellenabstand.Location = New System.Drawing.Point(432, 56)
        Me.Zellenabstand.MaxLength = 0
        Me.Zellenabstand.Name = "Zellenabstand"
        Me.Zellenabstand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Zellenabstand.Size = New System.Drawing.Size(33, 20)
        Me.Zellenabstand.TabIndex = 5
        Me.Zellenabstand.Text = "0"
        Me.Zellenabstand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Textabstand
        '
        Me.Textabstand.AcceptsReturn = True
        Me.Textabstand.BackColor = System.Drawing.SystemColors.Window
        Me.Textabstand.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Textabstand.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Textabstand.Location = New System.Drawing.Point(432, 24)
        Me.Textabstand.MaxLength = 0
        Me.Textabstand.Name = "Textabstand"
        Me.Textabstand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Textabstand.Size = New System.Drawing.Size(33, 20)
        Me.Textabstand.TabIndex = 2
        Me.Textabstand.Text = "2"
        Me.Textabstand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Rahmenfarbe
        '
        Me.Rahmenfarbe.BackColor = System.Drawing.Color.White
        Me.Rahmenfarbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rahmenfarbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rahmenfarbe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rahmenfarbe.Location = New System.Drawing.Point(288, 55)
        Me.Rahmenfarbe.Name = "Rahmenfarbe"
        Me.Rahmenfarbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rahmenfarbe.Size = New System.Drawing.Size(21, 21)
        Me.Rahmenfarbe.TabIndex = 8
        Me.Rahmenfarbe.TabStop = False
        '
        'Rahmenstärke
        '
        Me.Rahmenstärke.AcceptsReturn = True
        Me.Rahmenstärke.BackColor = System.Drawing.SystemColors.Window
        Me.Rahmenstärke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Rahmenstärke.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rahmenstärke.Location = New System.Drawing.Point(96, 56)
        Me.Rahmenstärke.MaxLength = 0
        Me.Rahmenstärke.Name = "Rahmenstärke"
        Me.Rahmenstärke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rahmenstärke.Size = New System.Drawing.Size(33, 20)
        Me.Rahmenstärke.TabIndex = 3
        Me.Rahmenstärke.Text = "1"
        Me.Rahmenstärke.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Hintergrundfarbe
        '
        Me.Hintergrundfarbe.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.Hintergrundfarbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Hintergrundfarbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.Hintergrundfarbe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Hintergrundfarbe.Location = New System.Drawing.Point(288, 23)
        Me.Hintergrundfarbe.Name = "Hintergrundfarbe"
        Me.Hintergrundfarbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Hintergrundfarbe.Size = New System.Drawing.Size(21, 21)
        Me.Hintergrundfarbe.TabIndex = 5
        Me.Hintergrundfarbe.TabStop = False
        '
        'AusrichtungCombo
        '
        Me.AusrichtungCombo.BackColor = System.Drawing.SystemColors.Window
        Me.AusrichtungCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.AusrichtungCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AusrichtungCombo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AusrichtungCombo.Items.AddRange(New Object() {"Links", "Zentriert", "Rechts"})
        Me.AusrichtungCombo.Location = New System.Drawing.Point(96, 24)
        Me.AusrichtungCombo.Name = "AusrichtungCombo"
        Me.AusrichtungCombo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AusrichtungCombo.Size = New System.Drawing.Size(73, 21)
        Me.AusrichtungCombo.TabIndex = 0
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.Window
        Me.Line2.Location = New System.Drawing.Point(16, 90)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(464, 1)
        Me.Line2.TabIndex = 27
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Line1.Location = New System.Drawing.Point(16, 88)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(464, 1)
        Me.Line1.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(81, 17)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Überschrift:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(344, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Zellenabstand:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(344, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(81, 17)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Textabstand:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(184, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(97, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Rahmenfarbe:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Rahmenstärke:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(192, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Hintergrundfarbe:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(24, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Ausrichtung:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AbbrechenButton
        '
        Me.AbbrechenButton.BackColor = System.Drawing.SystemColors.Control
        Me.AbbrechenButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AbbrechenButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AbbrechenButton.Location = New System.Drawing.Point(414, 238)
        Me.AbbrechenButton.Name = "AbbrechenButton"
        Me.AbbrechenButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AbbrechenButton.Size = New System.Drawing.Size(81, 25)
        Me.AbbrechenButton.TabIndex = 3
        Me.AbbrechenButton.Text = "Abbrechen"
        Me.AbbrechenButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkButton.Location = New System.Drawing.Point(316, 238)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkButton.Size = New System.Drawing.Size(81, 25)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.RadioButton2)
        Me.Frame1.Controls.Add(Me.RadioButton1)
        Me.Frame1.Controls.Add(Me.Breite)
        Me.Frame1.Controls.Add(Me.BreiteCheck)
        Me.Frame1.Controls.Add(Me.Spalten)
        Me.Frame1.Controls.Add(Me.Zeilen)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(497, 65)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Größe"
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(408, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(83, 17)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Prozent"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(408, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "Pixel"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Breite
        '
        Me.Breite.AcceptsReturn = True
        Me.Breite.BackColor = System.Drawing.SystemColors.Window
        Me.Breite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Breite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Breite.Location = New System.Drawing.Point(357, 24)
        Me.Breite.MaxLength = 0
        Me.Breite.Name = "Breite"
        Me.Breite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Breite.Size = New System.Drawing.Size(41, 20)
        Me.Breite.TabIndex = 2
        Me.Breite.Text = "99"
        '
        'BreiteCheck
        '
        Me.BreiteCheck.BackColor = System.Drawing.SystemColors.Control
        Me.BreiteCheck.Checked = True
        Me.BreiteCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BreiteCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.BreiteCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BreiteCheck.Location = New System.Drawing.Point(256, 25)
        Me.BreiteCheck.Name = "BreiteCheck"
        Me.BreiteCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BreiteCheck.Size = New System.Drawing.Size(97, 17)
        Me.BreiteCheck.TabIndex = 2
        Me.BreiteCheck.Text = "Breite angeben:"
        Me.BreiteCheck.UseVisualStyleBackColor = False
        '
        'Spalten
        '
        Me.Spalten.AcceptsReturn = True
        Me.Spalten.BackColor = System.Drawing.SystemColors.Window
        Me.Spalten.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Spalten.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Spalten.Location = New System.Drawing.Point(168, 24)
        Me.Spalten.MaxLength = 0
        Me.Spalten.Name = "Spalten"
        Me.Spalten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Spalten.Size = New System.Drawing.Size(33, 20)
        Me.Spalten.TabIndex = 1
        Me.Spalten.Text = "3"
        Me.Spalten.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Zeilen
        '
        Me.Zeilen.AcceptsReturn = True
        Me.Zeilen.BackColor = System.Drawing.SystemColors.Window
        Me.Zeilen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Zeilen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Zeilen.Location = New System.Drawing.Point(64, 24)
        Me.Zeilen.MaxLength = 0
        Me.Zeilen.Name = "Zeilen"
        Me.Zeilen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Zeilen.Size = New System.Drawing.Size(33, 20)
        Me.Zeilen.TabIndex = 0
        Me.Zeilen.Text = "5"
        Me.Zeilen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(120, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Spalten:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Zeilen:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTabelleEinfügen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(513, 280)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.AbbrechenButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTabelleEinfügen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tabelle einfügen"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.Rahmenfarbe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Hintergrundfarbe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
#End Region
End Class
