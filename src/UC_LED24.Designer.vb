<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_LED24
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LB_Nr = New System.Windows.Forms.Label()
        Me.BT_reset = New System.Windows.Forms.Button()
        Me.BT_set = New System.Windows.Forms.Button()
        Me.LB_Wert1 = New System.Windows.Forms.Label()
        Me.BT_Einfügen = New System.Windows.Forms.Button()
        Me.BT_Kopie = New System.Windows.Forms.Button()
        Me.PB17 = New System.Windows.Forms.PictureBox()
        Me.PB18 = New System.Windows.Forms.PictureBox()
        Me.PB19 = New System.Windows.Forms.PictureBox()
        Me.PB20 = New System.Windows.Forms.PictureBox()
        Me.PB21 = New System.Windows.Forms.PictureBox()
        Me.PB22 = New System.Windows.Forms.PictureBox()
        Me.PB23 = New System.Windows.Forms.PictureBox()
        Me.PB24 = New System.Windows.Forms.PictureBox()
        Me.PB16 = New System.Windows.Forms.PictureBox()
        Me.PB15 = New System.Windows.Forms.PictureBox()
        Me.PB14 = New System.Windows.Forms.PictureBox()
        Me.PB13 = New System.Windows.Forms.PictureBox()
        Me.PB12 = New System.Windows.Forms.PictureBox()
        Me.PB11 = New System.Windows.Forms.PictureBox()
        Me.PB10 = New System.Windows.Forms.PictureBox()
        Me.PB9 = New System.Windows.Forms.PictureBox()
        Me.PB8 = New System.Windows.Forms.PictureBox()
        Me.PB7 = New System.Windows.Forms.PictureBox()
        Me.PB6 = New System.Windows.Forms.PictureBox()
        Me.PB5 = New System.Windows.Forms.PictureBox()
        Me.PB4 = New System.Windows.Forms.PictureBox()
        Me.PB3 = New System.Windows.Forms.PictureBox()
        Me.PB2 = New System.Windows.Forms.PictureBox()
        Me.PB1 = New System.Windows.Forms.PictureBox()
        Me.LB_Wert2 = New System.Windows.Forms.Label()
        Me.LB_Wert3 = New System.Windows.Forms.Label()
        CType(Me.PB17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LB_Nr
        '
        Me.LB_Nr.AutoSize = True
        Me.LB_Nr.Location = New System.Drawing.Point(7, 6)
        Me.LB_Nr.Name = "LB_Nr"
        Me.LB_Nr.Size = New System.Drawing.Size(25, 13)
        Me.LB_Nr.TabIndex = 0
        Me.LB_Nr.Text = "128"
        '
        'BT_reset
        '
        Me.BT_reset.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.BT_reset.Location = New System.Drawing.Point(467, 6)
        Me.BT_reset.Name = "BT_reset"
        Me.BT_reset.Size = New System.Drawing.Size(15, 15)
        Me.BT_reset.TabIndex = 24
        Me.BT_reset.UseVisualStyleBackColor = False
        '
        'BT_set
        '
        Me.BT_set.BackColor = System.Drawing.Color.Yellow
        Me.BT_set.Location = New System.Drawing.Point(487, 6)
        Me.BT_set.Name = "BT_set"
        Me.BT_set.Size = New System.Drawing.Size(15, 15)
        Me.BT_set.TabIndex = 25
        Me.BT_set.UseVisualStyleBackColor = False
        '
        'LB_Wert1
        '
        Me.LB_Wert1.AutoSize = True
        Me.LB_Wert1.Location = New System.Drawing.Point(508, 6)
        Me.LB_Wert1.Name = "LB_Wert1"
        Me.LB_Wert1.Size = New System.Drawing.Size(25, 13)
        Me.LB_Wert1.TabIndex = 26
        Me.LB_Wert1.Text = "255"
        Me.LB_Wert1.Visible = False
        '
        'BT_Einfügen
        '
        Me.BT_Einfügen.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BT_Einfügen.BackgroundImage = My.Resources.Resources.einfügen
        Me.BT_Einfügen.Location = New System.Drawing.Point(447, 6)
        Me.BT_Einfügen.Name = "BT_Einfügen"
        Me.BT_Einfügen.Size = New System.Drawing.Size(15, 15)
        Me.BT_Einfügen.TabIndex = 44
        Me.BT_Einfügen.UseVisualStyleBackColor = False
        '
        'BT_Kopie
        '
        Me.BT_Kopie.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BT_Kopie.BackgroundImage = My.Resources.Resources.kopieren
        Me.BT_Kopie.Location = New System.Drawing.Point(427, 6)
        Me.BT_Kopie.Name = "BT_Kopie"
        Me.BT_Kopie.Size = New System.Drawing.Size(15, 15)
        Me.BT_Kopie.TabIndex = 43
        Me.BT_Kopie.UseVisualStyleBackColor = False
        '
        'PB17
        '
        Me.PB17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB17.Location = New System.Drawing.Point(291, 6)
        Me.PB17.Name = "PB17"
        Me.PB17.Size = New System.Drawing.Size(15, 15)
        Me.PB17.TabIndex = 42
        Me.PB17.TabStop = False
        '
        'PB18
        '
        Me.PB18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB18.Location = New System.Drawing.Point(307, 6)
        Me.PB18.Name = "PB18"
        Me.PB18.Size = New System.Drawing.Size(15, 15)
        Me.PB18.TabIndex = 41
        Me.PB18.TabStop = False
        '
        'PB19
        '
        Me.PB19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB19.Location = New System.Drawing.Point(323, 6)
        Me.PB19.Name = "PB19"
        Me.PB19.Size = New System.Drawing.Size(15, 15)
        Me.PB19.TabIndex = 40
        Me.PB19.TabStop = False
        '
        'PB20
        '
        Me.PB20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB20.Location = New System.Drawing.Point(339, 6)
        Me.PB20.Name = "PB20"
        Me.PB20.Size = New System.Drawing.Size(15, 15)
        Me.PB20.TabIndex = 39
        Me.PB20.TabStop = False
        '
        'PB21
        '
        Me.PB21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB21.Location = New System.Drawing.Point(355, 6)
        Me.PB21.Name = "PB21"
        Me.PB21.Size = New System.Drawing.Size(15, 15)
        Me.PB21.TabIndex = 38
        Me.PB21.TabStop = False
        '
        'PB22
        '
        Me.PB22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB22.Location = New System.Drawing.Point(371, 6)
        Me.PB22.Name = "PB22"
        Me.PB22.Size = New System.Drawing.Size(15, 15)
        Me.PB22.TabIndex = 37
        Me.PB22.TabStop = False
        '
        'PB23
        '
        Me.PB23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB23.Location = New System.Drawing.Point(387, 6)
        Me.PB23.Name = "PB23"
        Me.PB23.Size = New System.Drawing.Size(15, 15)
        Me.PB23.TabIndex = 36
        Me.PB23.TabStop = False
        '
        'PB24
        '
        Me.PB24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB24.Location = New System.Drawing.Point(403, 6)
        Me.PB24.Name = "PB24"
        Me.PB24.Size = New System.Drawing.Size(15, 15)
        Me.PB24.TabIndex = 35
        Me.PB24.TabStop = False
        '
        'PB16
        '
        Me.PB16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB16.Location = New System.Drawing.Point(275, 6)
        Me.PB16.Name = "PB16"
        Me.PB16.Size = New System.Drawing.Size(15, 15)
        Me.PB16.TabIndex = 34
        Me.PB16.TabStop = False
        '
        'PB15
        '
        Me.PB15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB15.Location = New System.Drawing.Point(259, 6)
        Me.PB15.Name = "PB15"
        Me.PB15.Size = New System.Drawing.Size(15, 15)
        Me.PB15.TabIndex = 33
        Me.PB15.TabStop = False
        '
        'PB14
        '
        Me.PB14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB14.Location = New System.Drawing.Point(243, 6)
        Me.PB14.Name = "PB14"
        Me.PB14.Size = New System.Drawing.Size(15, 15)
        Me.PB14.TabIndex = 32
        Me.PB14.TabStop = False
        '
        'PB13
        '
        Me.PB13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB13.Location = New System.Drawing.Point(227, 6)
        Me.PB13.Name = "PB13"
        Me.PB13.Size = New System.Drawing.Size(15, 15)
        Me.PB13.TabIndex = 31
        Me.PB13.TabStop = False
        '
        'PB12
        '
        Me.PB12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB12.Location = New System.Drawing.Point(211, 6)
        Me.PB12.Name = "PB12"
        Me.PB12.Size = New System.Drawing.Size(15, 15)
        Me.PB12.TabIndex = 30
        Me.PB12.TabStop = False
        '
        'PB11
        '
        Me.PB11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB11.Location = New System.Drawing.Point(195, 6)
        Me.PB11.Name = "PB11"
        Me.PB11.Size = New System.Drawing.Size(15, 15)
        Me.PB11.TabIndex = 29
        Me.PB11.TabStop = False
        '
        'PB10
        '
        Me.PB10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB10.Location = New System.Drawing.Point(179, 6)
        Me.PB10.Name = "PB10"
        Me.PB10.Size = New System.Drawing.Size(15, 15)
        Me.PB10.TabIndex = 28
        Me.PB10.TabStop = False
        '
        'PB9
        '
        Me.PB9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB9.Location = New System.Drawing.Point(163, 6)
        Me.PB9.Name = "PB9"
        Me.PB9.Size = New System.Drawing.Size(15, 15)
        Me.PB9.TabIndex = 27
        Me.PB9.TabStop = False
        '
        'PB8
        '
        Me.PB8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB8.Location = New System.Drawing.Point(147, 6)
        Me.PB8.Name = "PB8"
        Me.PB8.Size = New System.Drawing.Size(15, 15)
        Me.PB8.TabIndex = 23
        Me.PB8.TabStop = False
        '
        'PB7
        '
        Me.PB7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB7.Location = New System.Drawing.Point(131, 6)
        Me.PB7.Name = "PB7"
        Me.PB7.Size = New System.Drawing.Size(15, 15)
        Me.PB7.TabIndex = 22
        Me.PB7.TabStop = False
        '
        'PB6
        '
        Me.PB6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB6.Location = New System.Drawing.Point(115, 6)
        Me.PB6.Name = "PB6"
        Me.PB6.Size = New System.Drawing.Size(15, 15)
        Me.PB6.TabIndex = 21
        Me.PB6.TabStop = False
        '
        'PB5
        '
        Me.PB5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB5.Location = New System.Drawing.Point(99, 6)
        Me.PB5.Name = "PB5"
        Me.PB5.Size = New System.Drawing.Size(15, 15)
        Me.PB5.TabIndex = 20
        Me.PB5.TabStop = False
        '
        'PB4
        '
        Me.PB4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB4.Location = New System.Drawing.Point(83, 6)
        Me.PB4.Name = "PB4"
        Me.PB4.Size = New System.Drawing.Size(15, 15)
        Me.PB4.TabIndex = 19
        Me.PB4.TabStop = False
        '
        'PB3
        '
        Me.PB3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB3.Location = New System.Drawing.Point(67, 6)
        Me.PB3.Name = "PB3"
        Me.PB3.Size = New System.Drawing.Size(15, 15)
        Me.PB3.TabIndex = 18
        Me.PB3.TabStop = False
        '
        'PB2
        '
        Me.PB2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB2.Location = New System.Drawing.Point(51, 6)
        Me.PB2.Name = "PB2"
        Me.PB2.Size = New System.Drawing.Size(15, 15)
        Me.PB2.TabIndex = 17
        Me.PB2.TabStop = False
        '
        'PB1
        '
        Me.PB1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB1.Location = New System.Drawing.Point(35, 6)
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(15, 15)
        Me.PB1.TabIndex = 16
        Me.PB1.TabStop = False
        '
        'LB_Wert2
        '
        Me.LB_Wert2.AutoSize = True
        Me.LB_Wert2.Location = New System.Drawing.Point(533, 6)
        Me.LB_Wert2.Name = "LB_Wert2"
        Me.LB_Wert2.Size = New System.Drawing.Size(25, 13)
        Me.LB_Wert2.TabIndex = 45
        Me.LB_Wert2.Text = "255"
        Me.LB_Wert2.Visible = False
        '
        'LB_Wert3
        '
        Me.LB_Wert3.AutoSize = True
        Me.LB_Wert3.Location = New System.Drawing.Point(561, 6)
        Me.LB_Wert3.Name = "LB_Wert3"
        Me.LB_Wert3.Size = New System.Drawing.Size(25, 13)
        Me.LB_Wert3.TabIndex = 46
        Me.LB_Wert3.Text = "255"
        Me.LB_Wert3.Visible = False
        '
        'UC_LED24
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LB_Wert3)
        Me.Controls.Add(Me.LB_Wert2)
        Me.Controls.Add(Me.BT_Einfügen)
        Me.Controls.Add(Me.BT_Kopie)
        Me.Controls.Add(Me.PB17)
        Me.Controls.Add(Me.PB18)
        Me.Controls.Add(Me.PB19)
        Me.Controls.Add(Me.PB20)
        Me.Controls.Add(Me.PB21)
        Me.Controls.Add(Me.PB22)
        Me.Controls.Add(Me.PB23)
        Me.Controls.Add(Me.PB24)
        Me.Controls.Add(Me.PB16)
        Me.Controls.Add(Me.PB15)
        Me.Controls.Add(Me.PB14)
        Me.Controls.Add(Me.PB13)
        Me.Controls.Add(Me.PB12)
        Me.Controls.Add(Me.PB11)
        Me.Controls.Add(Me.PB10)
        Me.Controls.Add(Me.PB9)
        Me.Controls.Add(Me.LB_Wert1)
        Me.Controls.Add(Me.BT_set)
        Me.Controls.Add(Me.BT_reset)
        Me.Controls.Add(Me.PB8)
        Me.Controls.Add(Me.PB7)
        Me.Controls.Add(Me.PB6)
        Me.Controls.Add(Me.PB5)
        Me.Controls.Add(Me.PB4)
        Me.Controls.Add(Me.PB3)
        Me.Controls.Add(Me.PB2)
        Me.Controls.Add(Me.PB1)
        Me.Controls.Add(Me.LB_Nr)
        Me.Name = "UC_LED24"
        Me.Size = New System.Drawing.Size(623, 24)
        CType(Me.PB17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LB_Nr As System.Windows.Forms.Label
    Friend WithEvents PB1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB4 As System.Windows.Forms.PictureBox
    Friend WithEvents PB5 As System.Windows.Forms.PictureBox
    Friend WithEvents PB6 As System.Windows.Forms.PictureBox
    Friend WithEvents PB7 As System.Windows.Forms.PictureBox
    Friend WithEvents PB8 As System.Windows.Forms.PictureBox
    Friend WithEvents BT_reset As System.Windows.Forms.Button
    Friend WithEvents BT_set As System.Windows.Forms.Button
    Friend WithEvents LB_Wert1 As System.Windows.Forms.Label
    Friend WithEvents PB9 As System.Windows.Forms.PictureBox
    Friend WithEvents PB10 As System.Windows.Forms.PictureBox
    Friend WithEvents PB11 As System.Windows.Forms.PictureBox
    Friend WithEvents PB12 As System.Windows.Forms.PictureBox
    Friend WithEvents PB13 As System.Windows.Forms.PictureBox
    Friend WithEvents PB14 As System.Windows.Forms.PictureBox
    Friend WithEvents PB15 As System.Windows.Forms.PictureBox
    Friend WithEvents PB16 As System.Windows.Forms.PictureBox
    Friend WithEvents PB17 As System.Windows.Forms.PictureBox
    Friend WithEvents PB18 As System.Windows.Forms.PictureBox
    Friend WithEvents PB19 As System.Windows.Forms.PictureBox
    Friend WithEvents PB20 As System.Windows.Forms.PictureBox
    Friend WithEvents PB21 As System.Windows.Forms.PictureBox
    Friend WithEvents PB22 As System.Windows.Forms.PictureBox
    Friend WithEvents PB23 As System.Windows.Forms.PictureBox
    Friend WithEvents PB24 As System.Windows.Forms.PictureBox
    Friend WithEvents BT_Kopie As System.Windows.Forms.Button
    Friend WithEvents BT_Einfügen As System.Windows.Forms.Button
    Friend WithEvents LB_Wert2 As System.Windows.Forms.Label
    Friend WithEvents LB_Wert3 As System.Windows.Forms.Label

End Class
