<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Scelta_Lingua
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Scelta_Lingua))
        Me.PictureBox_Logo = New System.Windows.Forms.PictureBox()
        Me.ComboBox_Sel_Lingua = New System.Windows.Forms.ComboBox()
        Me.Label_Seleziona = New System.Windows.Forms.Label()
        Me.Button_Conferma = New System.Windows.Forms.Button()
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_Logo
        '
        Me.PictureBox_Logo.Image = CType(resources.GetObject("PictureBox_Logo.Image"), System.Drawing.Image)
        Me.PictureBox_Logo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox_Logo.Location = New System.Drawing.Point(13, 22)
        Me.PictureBox_Logo.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox_Logo.Name = "PictureBox_Logo"
        Me.PictureBox_Logo.Size = New System.Drawing.Size(149, 144)
        Me.PictureBox_Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_Logo.TabIndex = 5
        Me.PictureBox_Logo.TabStop = False
        '
        'ComboBox_Sel_Lingua
        '
        Me.ComboBox_Sel_Lingua.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox_Sel_Lingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Sel_Lingua.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Sel_Lingua.FormattingEnabled = True
        Me.ComboBox_Sel_Lingua.Location = New System.Drawing.Point(211, 54)
        Me.ComboBox_Sel_Lingua.Name = "ComboBox_Sel_Lingua"
        Me.ComboBox_Sel_Lingua.Size = New System.Drawing.Size(339, 37)
        Me.ComboBox_Sel_Lingua.TabIndex = 0
        '
        'Label_Seleziona
        '
        Me.Label_Seleziona.AutoSize = True
        Me.Label_Seleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Seleziona.Location = New System.Drawing.Point(206, 22)
        Me.Label_Seleziona.Name = "Label_Seleziona"
        Me.Label_Seleziona.Size = New System.Drawing.Size(132, 29)
        Me.Label_Seleziona.TabIndex = 7
        Me.Label_Seleziona.Text = "Seleziona :"
        '
        'Button_Conferma
        '
        Me.Button_Conferma.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button_Conferma.Location = New System.Drawing.Point(436, 145)
        Me.Button_Conferma.Name = "Button_Conferma"
        Me.Button_Conferma.Size = New System.Drawing.Size(114, 51)
        Me.Button_Conferma.TabIndex = 1
        Me.Button_Conferma.Text = "&Conferma"
        Me.Button_Conferma.UseVisualStyleBackColor = True
        '
        'Form_Scelta_Lingua
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(601, 260)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_Conferma)
        Me.Controls.Add(Me.Label_Seleziona)
        Me.Controls.Add(Me.ComboBox_Sel_Lingua)
        Me.Controls.Add(Me.PictureBox_Logo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Scelta_Lingua"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lingua"
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox_Sel_Lingua As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Seleziona As System.Windows.Forms.Label
    Friend WithEvents Button_Conferma As System.Windows.Forms.Button
End Class
