<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRM_Test
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BT_K2_Reset = New System.Windows.Forms.Button()
        Me.BT_K2_Set = New System.Windows.Forms.Button()
        Me.BT_K3_Set = New System.Windows.Forms.Button()
        Me.BT_K3_Reset = New System.Windows.Forms.Button()
        Me.BT_K4_Set = New System.Windows.Forms.Button()
        Me.BT_K4_Reset = New System.Windows.Forms.Button()
        Me.UC_LED83 = New Lichtcomputer.UC_LED8()
        Me.UC_LED82 = New Lichtcomputer.UC_LED8()
        Me.UC_LED81 = New Lichtcomputer.UC_LED8()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(54, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Verbinder K2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(261, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Verbinder K3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(465, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Verbinder K4"
        '
        'BT_K2_Reset
        '
        Me.BT_K2_Reset.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BT_K2_Reset.Location = New System.Drawing.Point(172, 44)
        Me.BT_K2_Reset.Name = "BT_K2_Reset"
        Me.BT_K2_Reset.Size = New System.Drawing.Size(15, 15)
        Me.BT_K2_Reset.TabIndex = 7
        Me.BT_K2_Reset.UseVisualStyleBackColor = False
        '
        'BT_K2_Set
        '
        Me.BT_K2_Set.BackColor = System.Drawing.Color.Yellow
        Me.BT_K2_Set.Location = New System.Drawing.Point(193, 44)
        Me.BT_K2_Set.Name = "BT_K2_Set"
        Me.BT_K2_Set.Size = New System.Drawing.Size(15, 15)
        Me.BT_K2_Set.TabIndex = 8
        Me.BT_K2_Set.UseVisualStyleBackColor = False
        '
        'BT_K3_Set
        '
        Me.BT_K3_Set.BackColor = System.Drawing.Color.Yellow
        Me.BT_K3_Set.Location = New System.Drawing.Point(400, 44)
        Me.BT_K3_Set.Name = "BT_K3_Set"
        Me.BT_K3_Set.Size = New System.Drawing.Size(15, 15)
        Me.BT_K3_Set.TabIndex = 10
        Me.BT_K3_Set.UseVisualStyleBackColor = False
        '
        'BT_K3_Reset
        '
        Me.BT_K3_Reset.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BT_K3_Reset.Location = New System.Drawing.Point(379, 44)
        Me.BT_K3_Reset.Name = "BT_K3_Reset"
        Me.BT_K3_Reset.Size = New System.Drawing.Size(15, 15)
        Me.BT_K3_Reset.TabIndex = 9
        Me.BT_K3_Reset.UseVisualStyleBackColor = False
        '
        'BT_K4_Set
        '
        Me.BT_K4_Set.BackColor = System.Drawing.Color.Yellow
        Me.BT_K4_Set.Location = New System.Drawing.Point(608, 44)
        Me.BT_K4_Set.Name = "BT_K4_Set"
        Me.BT_K4_Set.Size = New System.Drawing.Size(15, 15)
        Me.BT_K4_Set.TabIndex = 13
        Me.BT_K4_Set.UseVisualStyleBackColor = False
        '
        'BT_K4_Reset
        '
        Me.BT_K4_Reset.BackColor = System.Drawing.SystemColors.ControlDark
        Me.BT_K4_Reset.Location = New System.Drawing.Point(587, 44)
        Me.BT_K4_Reset.Name = "BT_K4_Reset"
        Me.BT_K4_Reset.Size = New System.Drawing.Size(15, 15)
        Me.BT_K4_Reset.TabIndex = 12
        Me.BT_K4_Reset.UseVisualStyleBackColor = False
        '
        'UC_LED83
        '
        Me.UC_LED83.Location = New System.Drawing.Point(417, 38)
        Me.UC_LED83.Name = "UC_LED83"
        Me.UC_LED83.Size = New System.Drawing.Size(167, 24)
        Me.UC_LED83.TabIndex = 14
        '
        'UC_LED82
        '
        Me.UC_LED82.Location = New System.Drawing.Point(210, 38)
        Me.UC_LED82.Name = "UC_LED82"
        Me.UC_LED82.Size = New System.Drawing.Size(167, 24)
        Me.UC_LED82.TabIndex = 11
        '
        'UC_LED81
        '
        Me.UC_LED81.Location = New System.Drawing.Point(4, 38)
        Me.UC_LED81.Name = "UC_LED81"
        Me.UC_LED81.Size = New System.Drawing.Size(167, 24)
        Me.UC_LED81.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Alle"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(386, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Alle"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(593, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Alle"
        '
        'FRM_Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 90)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UC_LED83)
        Me.Controls.Add(Me.BT_K4_Set)
        Me.Controls.Add(Me.BT_K4_Reset)
        Me.Controls.Add(Me.UC_LED82)
        Me.Controls.Add(Me.BT_K3_Set)
        Me.Controls.Add(Me.BT_K3_Reset)
        Me.Controls.Add(Me.BT_K2_Set)
        Me.Controls.Add(Me.BT_K2_Reset)
        Me.Controls.Add(Me.UC_LED81)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(637, 117)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(637, 117)
        Me.Name = "FRM_Test"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test Lichtcomputer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UC_LED81 As Lichtcomputer.UC_LED8
    Friend WithEvents BT_K2_Reset As System.Windows.Forms.Button
    Friend WithEvents BT_K2_Set As System.Windows.Forms.Button
    Friend WithEvents BT_K3_Set As System.Windows.Forms.Button
    Friend WithEvents BT_K3_Reset As System.Windows.Forms.Button
    Friend WithEvents UC_LED82 As Lichtcomputer.UC_LED8
    Friend WithEvents BT_K4_Set As System.Windows.Forms.Button
    Friend WithEvents BT_K4_Reset As System.Windows.Forms.Button
    Friend WithEvents UC_LED83 As Lichtcomputer.UC_LED8
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
