<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Reticule
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reticule))
        Me.AngleSelector = New System.Windows.Forms.NumericUpDown
        Me.FocaleSize = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.PixelSize = New System.Windows.Forms.TextBox
        Me.TailleRond = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboDimRond = New System.Windows.Forms.ComboBox
        Me.ReticuleUpDown = New System.Windows.Forms.NumericUpDown
        Me.LabReticule = New System.Windows.Forms.Label
        Me.CheckNuit = New System.Windows.Forms.CheckBox
        Label1 = New System.Windows.Forms.Label
        CType(Me.AngleSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TailleRond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReticuleUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(535, 428)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(41, 13)
        Label1.TabIndex = 1
        Label1.Text = "Angle °"
        '
        'AngleSelector
        '
        Me.AngleSelector.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AngleSelector.BackColor = System.Drawing.SystemColors.Control
        Me.AngleSelector.ForeColor = System.Drawing.Color.Black
        Me.AngleSelector.Location = New System.Drawing.Point(582, 426)
        Me.AngleSelector.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.AngleSelector.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.AngleSelector.Name = "AngleSelector"
        Me.AngleSelector.Size = New System.Drawing.Size(49, 20)
        Me.AngleSelector.TabIndex = 0
        Me.AngleSelector.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FocaleSize
        '
        Me.FocaleSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FocaleSize.BackColor = System.Drawing.SystemColors.Control
        Me.FocaleSize.Location = New System.Drawing.Point(67, 425)
        Me.FocaleSize.Name = "FocaleSize"
        Me.FocaleSize.Size = New System.Drawing.Size(41, 20)
        Me.FocaleSize.TabIndex = 4
        Me.FocaleSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 428)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Focale (mm)"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1, 405)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Pixels (um)"
        '
        'PixelSize
        '
        Me.PixelSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PixelSize.BackColor = System.Drawing.SystemColors.Control
        Me.PixelSize.Location = New System.Drawing.Point(67, 402)
        Me.PixelSize.Name = "PixelSize"
        Me.PixelSize.Size = New System.Drawing.Size(41, 20)
        Me.PixelSize.TabIndex = 7
        Me.PixelSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TailleRond
        '
        Me.TailleRond.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TailleRond.BackColor = System.Drawing.SystemColors.Control
        Me.TailleRond.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.TailleRond.Location = New System.Drawing.Point(152, 426)
        Me.TailleRond.Maximum = New Decimal(New Integer() {451, 0, 0, 0})
        Me.TailleRond.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TailleRond.Name = "TailleRond"
        Me.TailleRond.Size = New System.Drawing.Size(49, 20)
        Me.TailleRond.TabIndex = 8
        Me.TailleRond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TailleRond.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(114, 429)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Taille"
        '
        'ComboDimRond
        '
        Me.ComboDimRond.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboDimRond.BackColor = System.Drawing.SystemColors.Control
        Me.ComboDimRond.FormattingEnabled = True
        Me.ComboDimRond.Items.AddRange(New Object() {"Pixel", "ArcSec", "ArcMin"})
        Me.ComboDimRond.Location = New System.Drawing.Point(207, 426)
        Me.ComboDimRond.Name = "ComboDimRond"
        Me.ComboDimRond.Size = New System.Drawing.Size(68, 21)
        Me.ComboDimRond.TabIndex = 10
        '
        'ReticuleUpDown
        '
        Me.ReticuleUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReticuleUpDown.BackColor = System.Drawing.SystemColors.Control
        Me.ReticuleUpDown.Location = New System.Drawing.Point(488, 426)
        Me.ReticuleUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ReticuleUpDown.Name = "ReticuleUpDown"
        Me.ReticuleUpDown.Size = New System.Drawing.Size(41, 20)
        Me.ReticuleUpDown.TabIndex = 11
        Me.ReticuleUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ReticuleUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabReticule
        '
        Me.LabReticule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabReticule.AutoSize = True
        Me.LabReticule.Location = New System.Drawing.Point(436, 428)
        Me.LabReticule.Name = "LabReticule"
        Me.LabReticule.Size = New System.Drawing.Size(46, 13)
        Me.LabReticule.TabIndex = 12
        Me.LabReticule.Text = "Réticule"
        '
        'CheckNuit
        '
        Me.CheckNuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckNuit.AutoSize = True
        Me.CheckNuit.Location = New System.Drawing.Point(349, 427)
        Me.CheckNuit.Name = "CheckNuit"
        Me.CheckNuit.Size = New System.Drawing.Size(73, 17)
        Me.CheckNuit.TabIndex = 13
        Me.CheckNuit.Text = "Mode nuit"
        Me.CheckNuit.UseVisualStyleBackColor = True
        '
        'Reticule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.blanc
        Me.ClientSize = New System.Drawing.Size(632, 448)
        Me.Controls.Add(Me.CheckNuit)
        Me.Controls.Add(Me.LabReticule)
        Me.Controls.Add(Me.ReticuleUpDown)
        Me.Controls.Add(Me.ComboDimRond)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TailleRond)
        Me.Controls.Add(Me.PixelSize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FocaleSize)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.AngleSelector)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Reticule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reticule -v1.0.1    (c) Fensatia-Astro 2011"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.White
        CType(Me.AngleSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TailleRond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReticuleUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AngleSelector As System.Windows.Forms.NumericUpDown
    Friend WithEvents FocaleSize As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PixelSize As System.Windows.Forms.TextBox
    Friend WithEvents TailleRond As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboDimRond As System.Windows.Forms.ComboBox
    Friend WithEvents ReticuleUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabReticule As System.Windows.Forms.Label
    Friend WithEvents CheckNuit As System.Windows.Forms.CheckBox

End Class
