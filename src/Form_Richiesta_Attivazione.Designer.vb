<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Richiesta_Attivazione
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Richiesta_Attivazione))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSerial = New System.Windows.Forms.TextBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnKeyGenerator = New System.Windows.Forms.Button()
        Me.PictureBox_Logo = New System.Windows.Forms.PictureBox()
        Me.LinkLabel_Email = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtSerial
        '
        resources.ApplyResources(Me.txtSerial, "txtSerial")
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.ReadOnly = True
        '
        'txtKey
        '
        resources.ApplyResources(Me.txtKey, "txtKey")
        Me.txtKey.Name = "txtKey"
        '
        'btnActivate
        '
        resources.ApplyResources(Me.btnActivate, "btnActivate")
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'btnKeyGenerator
        '
        resources.ApplyResources(Me.btnKeyGenerator, "btnKeyGenerator")
        Me.btnKeyGenerator.Name = "btnKeyGenerator"
        Me.btnKeyGenerator.UseVisualStyleBackColor = True
        '
        'PictureBox_Logo
        '
        resources.ApplyResources(Me.PictureBox_Logo, "PictureBox_Logo")
        Me.PictureBox_Logo.Name = "PictureBox_Logo"
        Me.PictureBox_Logo.TabStop = False
        '
        'LinkLabel_Email
        '
        resources.ApplyResources(Me.LinkLabel_Email, "LinkLabel_Email")
        Me.LinkLabel_Email.Name = "LinkLabel_Email"
        Me.LinkLabel_Email.TabStop = True
        '
        'Form_Richiesta_Attivazione
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LinkLabel_Email)
        Me.Controls.Add(Me.PictureBox_Logo)
        Me.Controls.Add(Me.btnKeyGenerator)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form_Richiesta_Attivazione"
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnKeyGenerator As System.Windows.Forms.Button
    Friend WithEvents PictureBox_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel_Email As System.Windows.Forms.LinkLabel
End Class
