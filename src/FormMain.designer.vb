Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.MenuStrip_Main = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaDatiDaFasciatoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelezionaLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelezionaStampanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BilanciaRichiestaStatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinguaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UscitaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_Form = New System.Windows.Forms.Panel()
        Me.Panel_Stampa = New System.Windows.Forms.Panel()
        Me.TextBox_N_Etichette = New System.Windows.Forms.TextBox()
        Me.Label_N_Etichette = New System.Windows.Forms.Label()
        Me.Label_Layout = New System.Windows.Forms.Label()
        Me.Label_Printer = New System.Windows.Forms.Label()
        Me.ComboBox_StampanteSel = New System.Windows.Forms.ComboBox()
        Me.Button_Stampa = New System.Windows.Forms.Button()
        Me.Button_Debug_CreaTraduzioneForm = New System.Windows.Forms.Button()
        Me.TextBox_Operatore = New System.Windows.Forms.TextBox()
        Me.Label_Operatore = New System.Windows.Forms.Label()
        Me.Button_Debug_CreaFileDati_Pallet = New System.Windows.Forms.Button()
        Me.Panel_Debug_Progressivo = New System.Windows.Forms.Panel()
        Me.TextBox_Debug_Hight_Pallet = New System.Windows.Forms.TextBox()
        Me.Button_Debug_Contatore_Incrementa = New System.Windows.Forms.Button()
        Me.Button_Debug_Contatore_scrivi = New System.Windows.Forms.Button()
        Me.Button_Debug_Contatore_Leggi = New System.Windows.Forms.Button()
        Me.TextBox_CAMPO_AGGIUNTIVO = New System.Windows.Forms.TextBox()
        Me.Label_Campo_Aggiuntivo = New System.Windows.Forms.Label()
        Me.Panel_Ragione_Sociale = New System.Windows.Forms.Panel()
        Me.TextBox_Note = New System.Windows.Forms.TextBox()
        Me.Label_Note = New System.Windows.Forms.Label()
        Me.TextBox_Campo4 = New System.Windows.Forms.TextBox()
        Me.Label_Citta = New System.Windows.Forms.Label()
        Me.TextBox_Campo5 = New System.Windows.Forms.TextBox()
        Me.Label_Campo4 = New System.Windows.Forms.Label()
        Me.TextBox_Campo3 = New System.Windows.Forms.TextBox()
        Me.Label_Campo3 = New System.Windows.Forms.Label()
        Me.TextBox_Campo2 = New System.Windows.Forms.TextBox()
        Me.Label_Campo2 = New System.Windows.Forms.Label()
        Me.TextBox_Campo1 = New System.Windows.Forms.TextBox()
        Me.Label_Campo1 = New System.Windows.Forms.Label()
        Me.Panel_Peso_Bilancia = New System.Windows.Forms.Panel()
        Me.Label_Peso_Unita = New System.Windows.Forms.Label()
        Me.Label_TIPO_BILANCIA_MSG = New System.Windows.Forms.Label()
        Me.Button_Bilancia_Richiesta_Peso_KG = New System.Windows.Forms.Button()
        Me.TextBox_Peso_Bilancia = New System.Windows.Forms.TextBox()
        Me.Label_Peso_Bilancia = New System.Windows.Forms.Label()
        Me.Label_Contatore_Progressivo = New System.Windows.Forms.Label()
        Me.Label_Progressivo = New System.Windows.Forms.Label()
        Me.Panel_Pallet_Info = New System.Windows.Forms.Panel()
        Me.Label_Pallet_Volume = New System.Windows.Forms.Label()
        Me.Button_Azzera_Edit_Field = New System.Windows.Forms.Button()
        Me.Label_Volume_Unita_Misura = New System.Windows.Forms.Label()
        Me.Label_H_UNITA_MISURA = New System.Windows.Forms.Label()
        Me.Panel_PALLET_FUORI_STD = New System.Windows.Forms.Panel()
        Me.Label_W_UNITA_MISURA = New System.Windows.Forms.Label()
        Me.Label_L_UNITA_MISURA = New System.Windows.Forms.Label()
        Me.TextBox_PALLET_W = New System.Windows.Forms.TextBox()
        Me.Label_PALLET_W = New System.Windows.Forms.Label()
        Me.TextBox_PALLET_L = New System.Windows.Forms.TextBox()
        Me.Label_PALLET_L = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TextBox_Pallet_Volume = New System.Windows.Forms.TextBox()
        Me.TextBox_Pallet_Altezza = New System.Windows.Forms.TextBox()
        Me.Label_Pallet_Altezza = New System.Windows.Forms.Label()
        Me.CheckBox_PALLET_STANDARD = New System.Windows.Forms.CheckBox()
        Me.Label_Info_Fasciatore = New System.Windows.Forms.Label()
        Me.Label_FASCIATORE_SELEZIONATO = New System.Windows.Forms.Label()
        Me.Button_PKG_Del = New System.Windows.Forms.Button()
        Me.Button_PKG_Sel = New System.Windows.Forms.Button()
        Me.Label_PKG_FASCIATORI_PALLET = New System.Windows.Forms.Label()
        Me.ListBox_Device = New System.Windows.Forms.ListBox()
        Me.PictureBox_Logo = New System.Windows.Forms.PictureBox()
        Me.StatusStrip_Info = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLingua = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusFlagSalvaScelte = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_LogFileOn = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_Nome_Layout = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel_DriverPrinter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PrintDialog_Setting = New System.Windows.Forms.PrintDialog()
        Me.OpenFileDialog_File = New System.Windows.Forms.OpenFileDialog()
        Me.Timer_Controllo_File_Fasciatori = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Richiesta_Stato_Bilancia = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Refresh_Form = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_TCPIP_ATTESA_DATI = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip_Info = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip_Info_ListBox_Device = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList_Ico = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon_PKG_PRINT = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer_Avvio = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip_Main.SuspendLayout()
        Me.Panel_Form.SuspendLayout()
        Me.Panel_Stampa.SuspendLayout()
        Me.Panel_Debug_Progressivo.SuspendLayout()
        Me.Panel_Ragione_Sociale.SuspendLayout()
        Me.Panel_Peso_Bilancia.SuspendLayout()
        Me.Panel_Pallet_Info.SuspendLayout()
        Me.Panel_PALLET_FUORI_STD.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip_Info.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip_Main
        '
        Me.MenuStrip_Main.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem, Me.UscitaToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip_Main, "MenuStrip_Main")
        Me.MenuStrip_Main.Name = "MenuStrip_Main"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificaDatiDaFasciatoreToolStripMenuItem, Me.ToolStripSeparator1, Me.RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem, Me.ToolStripMenuItem2, Me.SelezionaLayoutToolStripMenuItem, Me.ToolStripSeparator2, Me.SelezionaStampanteToolStripMenuItem, Me.ToolStripMenuItem1, Me.BilanciaRichiestaStatoToolStripMenuItem, Me.ToolStripMenuItem3, Me.SettingToolStripMenuItem, Me.ToolStripMenuItem4, Me.InfoToolStripMenuItem})
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        resources.ApplyResources(Me.MenuToolStripMenuItem, "MenuToolStripMenuItem")
        '
        'ModificaDatiDaFasciatoreToolStripMenuItem
        '
        Me.ModificaDatiDaFasciatoreToolStripMenuItem.Name = "ModificaDatiDaFasciatoreToolStripMenuItem"
        resources.ApplyResources(Me.ModificaDatiDaFasciatoreToolStripMenuItem, "ModificaDatiDaFasciatoreToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem
        '
        Me.RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem.Name = "RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem"
        resources.ApplyResources(Me.RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem, "RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'SelezionaLayoutToolStripMenuItem
        '
        Me.SelezionaLayoutToolStripMenuItem.Name = "SelezionaLayoutToolStripMenuItem"
        resources.ApplyResources(Me.SelezionaLayoutToolStripMenuItem, "SelezionaLayoutToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'SelezionaStampanteToolStripMenuItem
        '
        Me.SelezionaStampanteToolStripMenuItem.Name = "SelezionaStampanteToolStripMenuItem"
        resources.ApplyResources(Me.SelezionaStampanteToolStripMenuItem, "SelezionaStampanteToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'BilanciaRichiestaStatoToolStripMenuItem
        '
        Me.BilanciaRichiestaStatoToolStripMenuItem.Name = "BilanciaRichiestaStatoToolStripMenuItem"
        resources.ApplyResources(Me.BilanciaRichiestaStatoToolStripMenuItem, "BilanciaRichiestaStatoToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LinguaToolStripMenuItem})
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        resources.ApplyResources(Me.SettingToolStripMenuItem, "SettingToolStripMenuItem")
        '
        'LinguaToolStripMenuItem
        '
        Me.LinguaToolStripMenuItem.Name = "LinguaToolStripMenuItem"
        resources.ApplyResources(Me.LinguaToolStripMenuItem, "LinguaToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        resources.ApplyResources(Me.InfoToolStripMenuItem, "InfoToolStripMenuItem")
        '
        'UscitaToolStripMenuItem
        '
        Me.UscitaToolStripMenuItem.Name = "UscitaToolStripMenuItem"
        resources.ApplyResources(Me.UscitaToolStripMenuItem, "UscitaToolStripMenuItem")
        '
        'Panel_Form
        '
        resources.ApplyResources(Me.Panel_Form, "Panel_Form")
        Me.Panel_Form.Controls.Add(Me.Panel_Stampa)
        Me.Panel_Form.Controls.Add(Me.Button_Debug_CreaTraduzioneForm)
        Me.Panel_Form.Controls.Add(Me.TextBox_Operatore)
        Me.Panel_Form.Controls.Add(Me.Label_Operatore)
        Me.Panel_Form.Controls.Add(Me.Button_Debug_CreaFileDati_Pallet)
        Me.Panel_Form.Controls.Add(Me.Panel_Debug_Progressivo)
        Me.Panel_Form.Controls.Add(Me.TextBox_CAMPO_AGGIUNTIVO)
        Me.Panel_Form.Controls.Add(Me.Label_Campo_Aggiuntivo)
        Me.Panel_Form.Controls.Add(Me.Panel_Ragione_Sociale)
        Me.Panel_Form.Controls.Add(Me.Panel_Peso_Bilancia)
        Me.Panel_Form.Controls.Add(Me.Label_Contatore_Progressivo)
        Me.Panel_Form.Controls.Add(Me.Label_Progressivo)
        Me.Panel_Form.Controls.Add(Me.Panel_Pallet_Info)
        Me.Panel_Form.Controls.Add(Me.CheckBox_PALLET_STANDARD)
        Me.Panel_Form.Controls.Add(Me.Label_Info_Fasciatore)
        Me.Panel_Form.Controls.Add(Me.Label_FASCIATORE_SELEZIONATO)
        Me.Panel_Form.Controls.Add(Me.Button_PKG_Del)
        Me.Panel_Form.Controls.Add(Me.Button_PKG_Sel)
        Me.Panel_Form.Controls.Add(Me.Label_PKG_FASCIATORI_PALLET)
        Me.Panel_Form.Controls.Add(Me.ListBox_Device)
        Me.Panel_Form.Controls.Add(Me.PictureBox_Logo)
        Me.Panel_Form.Controls.Add(Me.StatusStrip_Info)
        Me.Panel_Form.Name = "Panel_Form"
        '
        'Panel_Stampa
        '
        resources.ApplyResources(Me.Panel_Stampa, "Panel_Stampa")
        Me.Panel_Stampa.Controls.Add(Me.TextBox_N_Etichette)
        Me.Panel_Stampa.Controls.Add(Me.Label_N_Etichette)
        Me.Panel_Stampa.Controls.Add(Me.Label_Layout)
        Me.Panel_Stampa.Controls.Add(Me.Label_Printer)
        Me.Panel_Stampa.Controls.Add(Me.ComboBox_StampanteSel)
        Me.Panel_Stampa.Controls.Add(Me.Button_Stampa)
        Me.Panel_Stampa.Name = "Panel_Stampa"
        '
        'TextBox_N_Etichette
        '
        resources.ApplyResources(Me.TextBox_N_Etichette, "TextBox_N_Etichette")
        Me.TextBox_N_Etichette.Name = "TextBox_N_Etichette"
        '
        'Label_N_Etichette
        '
        resources.ApplyResources(Me.Label_N_Etichette, "Label_N_Etichette")
        Me.Label_N_Etichette.Name = "Label_N_Etichette"
        '
        'Label_Layout
        '
        Me.Label_Layout.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Label_Layout, "Label_Layout")
        Me.Label_Layout.Name = "Label_Layout"
        '
        'Label_Printer
        '
        resources.ApplyResources(Me.Label_Printer, "Label_Printer")
        Me.Label_Printer.Name = "Label_Printer"
        '
        'ComboBox_StampanteSel
        '
        Me.ComboBox_StampanteSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_StampanteSel.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox_StampanteSel, "ComboBox_StampanteSel")
        Me.ComboBox_StampanteSel.Name = "ComboBox_StampanteSel"
        '
        'Button_Stampa
        '
        resources.ApplyResources(Me.Button_Stampa, "Button_Stampa")
        Me.Button_Stampa.Name = "Button_Stampa"
        Me.Button_Stampa.UseVisualStyleBackColor = True
        '
        'Button_Debug_CreaTraduzioneForm
        '
        resources.ApplyResources(Me.Button_Debug_CreaTraduzioneForm, "Button_Debug_CreaTraduzioneForm")
        Me.Button_Debug_CreaTraduzioneForm.Name = "Button_Debug_CreaTraduzioneForm"
        Me.Button_Debug_CreaTraduzioneForm.UseVisualStyleBackColor = True
        '
        'TextBox_Operatore
        '
        resources.ApplyResources(Me.TextBox_Operatore, "TextBox_Operatore")
        Me.TextBox_Operatore.Name = "TextBox_Operatore"
        '
        'Label_Operatore
        '
        resources.ApplyResources(Me.Label_Operatore, "Label_Operatore")
        Me.Label_Operatore.Name = "Label_Operatore"
        '
        'Button_Debug_CreaFileDati_Pallet
        '
        resources.ApplyResources(Me.Button_Debug_CreaFileDati_Pallet, "Button_Debug_CreaFileDati_Pallet")
        Me.Button_Debug_CreaFileDati_Pallet.Name = "Button_Debug_CreaFileDati_Pallet"
        Me.Button_Debug_CreaFileDati_Pallet.UseVisualStyleBackColor = True
        '
        'Panel_Debug_Progressivo
        '
        Me.Panel_Debug_Progressivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Debug_Progressivo.Controls.Add(Me.TextBox_Debug_Hight_Pallet)
        Me.Panel_Debug_Progressivo.Controls.Add(Me.Button_Debug_Contatore_Incrementa)
        Me.Panel_Debug_Progressivo.Controls.Add(Me.Button_Debug_Contatore_scrivi)
        Me.Panel_Debug_Progressivo.Controls.Add(Me.Button_Debug_Contatore_Leggi)
        resources.ApplyResources(Me.Panel_Debug_Progressivo, "Panel_Debug_Progressivo")
        Me.Panel_Debug_Progressivo.Name = "Panel_Debug_Progressivo"
        '
        'TextBox_Debug_Hight_Pallet
        '
        resources.ApplyResources(Me.TextBox_Debug_Hight_Pallet, "TextBox_Debug_Hight_Pallet")
        Me.TextBox_Debug_Hight_Pallet.Name = "TextBox_Debug_Hight_Pallet"
        '
        'Button_Debug_Contatore_Incrementa
        '
        resources.ApplyResources(Me.Button_Debug_Contatore_Incrementa, "Button_Debug_Contatore_Incrementa")
        Me.Button_Debug_Contatore_Incrementa.Name = "Button_Debug_Contatore_Incrementa"
        Me.Button_Debug_Contatore_Incrementa.UseVisualStyleBackColor = True
        '
        'Button_Debug_Contatore_scrivi
        '
        resources.ApplyResources(Me.Button_Debug_Contatore_scrivi, "Button_Debug_Contatore_scrivi")
        Me.Button_Debug_Contatore_scrivi.Name = "Button_Debug_Contatore_scrivi"
        Me.Button_Debug_Contatore_scrivi.UseVisualStyleBackColor = True
        '
        'Button_Debug_Contatore_Leggi
        '
        resources.ApplyResources(Me.Button_Debug_Contatore_Leggi, "Button_Debug_Contatore_Leggi")
        Me.Button_Debug_Contatore_Leggi.Name = "Button_Debug_Contatore_Leggi"
        Me.Button_Debug_Contatore_Leggi.UseVisualStyleBackColor = True
        '
        'TextBox_CAMPO_AGGIUNTIVO
        '
        resources.ApplyResources(Me.TextBox_CAMPO_AGGIUNTIVO, "TextBox_CAMPO_AGGIUNTIVO")
        Me.TextBox_CAMPO_AGGIUNTIVO.Name = "TextBox_CAMPO_AGGIUNTIVO"
        '
        'Label_Campo_Aggiuntivo
        '
        resources.ApplyResources(Me.Label_Campo_Aggiuntivo, "Label_Campo_Aggiuntivo")
        Me.Label_Campo_Aggiuntivo.Name = "Label_Campo_Aggiuntivo"
        '
        'Panel_Ragione_Sociale
        '
        resources.ApplyResources(Me.Panel_Ragione_Sociale, "Panel_Ragione_Sociale")
        Me.Panel_Ragione_Sociale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Note)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Note)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Campo4)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Citta)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Campo5)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Campo4)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Campo3)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Campo3)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Campo2)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Campo2)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.TextBox_Campo1)
        Me.Panel_Ragione_Sociale.Controls.Add(Me.Label_Campo1)
        Me.Panel_Ragione_Sociale.Name = "Panel_Ragione_Sociale"
        '
        'TextBox_Note
        '
        resources.ApplyResources(Me.TextBox_Note, "TextBox_Note")
        Me.TextBox_Note.Name = "TextBox_Note"
        '
        'Label_Note
        '
        resources.ApplyResources(Me.Label_Note, "Label_Note")
        Me.Label_Note.Name = "Label_Note"
        '
        'TextBox_Campo4
        '
        resources.ApplyResources(Me.TextBox_Campo4, "TextBox_Campo4")
        Me.TextBox_Campo4.Name = "TextBox_Campo4"
        '
        'Label_Citta
        '
        resources.ApplyResources(Me.Label_Citta, "Label_Citta")
        Me.Label_Citta.Name = "Label_Citta"
        '
        'TextBox_Campo5
        '
        resources.ApplyResources(Me.TextBox_Campo5, "TextBox_Campo5")
        Me.TextBox_Campo5.Name = "TextBox_Campo5"
        '
        'Label_Campo4
        '
        resources.ApplyResources(Me.Label_Campo4, "Label_Campo4")
        Me.Label_Campo4.Name = "Label_Campo4"
        '
        'TextBox_Campo3
        '
        resources.ApplyResources(Me.TextBox_Campo3, "TextBox_Campo3")
        Me.TextBox_Campo3.Name = "TextBox_Campo3"
        '
        'Label_Campo3
        '
        resources.ApplyResources(Me.Label_Campo3, "Label_Campo3")
        Me.Label_Campo3.Name = "Label_Campo3"
        '
        'TextBox_Campo2
        '
        resources.ApplyResources(Me.TextBox_Campo2, "TextBox_Campo2")
        Me.TextBox_Campo2.Name = "TextBox_Campo2"
        '
        'Label_Campo2
        '
        resources.ApplyResources(Me.Label_Campo2, "Label_Campo2")
        Me.Label_Campo2.Name = "Label_Campo2"
        '
        'TextBox_Campo1
        '
        resources.ApplyResources(Me.TextBox_Campo1, "TextBox_Campo1")
        Me.TextBox_Campo1.Name = "TextBox_Campo1"
        '
        'Label_Campo1
        '
        resources.ApplyResources(Me.Label_Campo1, "Label_Campo1")
        Me.Label_Campo1.Name = "Label_Campo1"
        '
        'Panel_Peso_Bilancia
        '
        Me.Panel_Peso_Bilancia.Controls.Add(Me.Label_Peso_Unita)
        Me.Panel_Peso_Bilancia.Controls.Add(Me.Label_TIPO_BILANCIA_MSG)
        Me.Panel_Peso_Bilancia.Controls.Add(Me.Button_Bilancia_Richiesta_Peso_KG)
        Me.Panel_Peso_Bilancia.Controls.Add(Me.TextBox_Peso_Bilancia)
        Me.Panel_Peso_Bilancia.Controls.Add(Me.Label_Peso_Bilancia)
        resources.ApplyResources(Me.Panel_Peso_Bilancia, "Panel_Peso_Bilancia")
        Me.Panel_Peso_Bilancia.Name = "Panel_Peso_Bilancia"
        '
        'Label_Peso_Unita
        '
        resources.ApplyResources(Me.Label_Peso_Unita, "Label_Peso_Unita")
        Me.Label_Peso_Unita.Name = "Label_Peso_Unita"
        '
        'Label_TIPO_BILANCIA_MSG
        '
        Me.Label_TIPO_BILANCIA_MSG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Label_TIPO_BILANCIA_MSG, "Label_TIPO_BILANCIA_MSG")
        Me.Label_TIPO_BILANCIA_MSG.Name = "Label_TIPO_BILANCIA_MSG"
        '
        'Button_Bilancia_Richiesta_Peso_KG
        '
        resources.ApplyResources(Me.Button_Bilancia_Richiesta_Peso_KG, "Button_Bilancia_Richiesta_Peso_KG")
        Me.Button_Bilancia_Richiesta_Peso_KG.Name = "Button_Bilancia_Richiesta_Peso_KG"
        Me.Button_Bilancia_Richiesta_Peso_KG.UseVisualStyleBackColor = True
        '
        'TextBox_Peso_Bilancia
        '
        resources.ApplyResources(Me.TextBox_Peso_Bilancia, "TextBox_Peso_Bilancia")
        Me.TextBox_Peso_Bilancia.Name = "TextBox_Peso_Bilancia"
        '
        'Label_Peso_Bilancia
        '
        resources.ApplyResources(Me.Label_Peso_Bilancia, "Label_Peso_Bilancia")
        Me.Label_Peso_Bilancia.Name = "Label_Peso_Bilancia"
        '
        'Label_Contatore_Progressivo
        '
        resources.ApplyResources(Me.Label_Contatore_Progressivo, "Label_Contatore_Progressivo")
        Me.Label_Contatore_Progressivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_Contatore_Progressivo.Name = "Label_Contatore_Progressivo"
        '
        'Label_Progressivo
        '
        resources.ApplyResources(Me.Label_Progressivo, "Label_Progressivo")
        Me.Label_Progressivo.Name = "Label_Progressivo"
        '
        'Panel_Pallet_Info
        '
        Me.Panel_Pallet_Info.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Pallet_Info.Controls.Add(Me.Label_Pallet_Volume)
        Me.Panel_Pallet_Info.Controls.Add(Me.Button_Azzera_Edit_Field)
        Me.Panel_Pallet_Info.Controls.Add(Me.Label_Volume_Unita_Misura)
        Me.Panel_Pallet_Info.Controls.Add(Me.Label_H_UNITA_MISURA)
        Me.Panel_Pallet_Info.Controls.Add(Me.Panel_PALLET_FUORI_STD)
        Me.Panel_Pallet_Info.Controls.Add(Me.PictureBox1)
        Me.Panel_Pallet_Info.Controls.Add(Me.TextBox_Pallet_Volume)
        Me.Panel_Pallet_Info.Controls.Add(Me.TextBox_Pallet_Altezza)
        Me.Panel_Pallet_Info.Controls.Add(Me.Label_Pallet_Altezza)
        resources.ApplyResources(Me.Panel_Pallet_Info, "Panel_Pallet_Info")
        Me.Panel_Pallet_Info.Name = "Panel_Pallet_Info"
        '
        'Label_Pallet_Volume
        '
        resources.ApplyResources(Me.Label_Pallet_Volume, "Label_Pallet_Volume")
        Me.Label_Pallet_Volume.Name = "Label_Pallet_Volume"
        '
        'Button_Azzera_Edit_Field
        '
        resources.ApplyResources(Me.Button_Azzera_Edit_Field, "Button_Azzera_Edit_Field")
        Me.Button_Azzera_Edit_Field.Name = "Button_Azzera_Edit_Field"
        Me.Button_Azzera_Edit_Field.UseVisualStyleBackColor = True
        '
        'Label_Volume_Unita_Misura
        '
        resources.ApplyResources(Me.Label_Volume_Unita_Misura, "Label_Volume_Unita_Misura")
        Me.Label_Volume_Unita_Misura.Name = "Label_Volume_Unita_Misura"
        '
        'Label_H_UNITA_MISURA
        '
        resources.ApplyResources(Me.Label_H_UNITA_MISURA, "Label_H_UNITA_MISURA")
        Me.Label_H_UNITA_MISURA.Name = "Label_H_UNITA_MISURA"
        '
        'Panel_PALLET_FUORI_STD
        '
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.Label_W_UNITA_MISURA)
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.Label_L_UNITA_MISURA)
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.TextBox_PALLET_W)
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.Label_PALLET_W)
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.TextBox_PALLET_L)
        Me.Panel_PALLET_FUORI_STD.Controls.Add(Me.Label_PALLET_L)
        resources.ApplyResources(Me.Panel_PALLET_FUORI_STD, "Panel_PALLET_FUORI_STD")
        Me.Panel_PALLET_FUORI_STD.Name = "Panel_PALLET_FUORI_STD"
        '
        'Label_W_UNITA_MISURA
        '
        resources.ApplyResources(Me.Label_W_UNITA_MISURA, "Label_W_UNITA_MISURA")
        Me.Label_W_UNITA_MISURA.Name = "Label_W_UNITA_MISURA"
        '
        'Label_L_UNITA_MISURA
        '
        resources.ApplyResources(Me.Label_L_UNITA_MISURA, "Label_L_UNITA_MISURA")
        Me.Label_L_UNITA_MISURA.Name = "Label_L_UNITA_MISURA"
        '
        'TextBox_PALLET_W
        '
        resources.ApplyResources(Me.TextBox_PALLET_W, "TextBox_PALLET_W")
        Me.TextBox_PALLET_W.Name = "TextBox_PALLET_W"
        '
        'Label_PALLET_W
        '
        resources.ApplyResources(Me.Label_PALLET_W, "Label_PALLET_W")
        Me.Label_PALLET_W.Name = "Label_PALLET_W"
        '
        'TextBox_PALLET_L
        '
        resources.ApplyResources(Me.TextBox_PALLET_L, "TextBox_PALLET_L")
        Me.TextBox_PALLET_L.Name = "TextBox_PALLET_L"
        '
        'Label_PALLET_L
        '
        resources.ApplyResources(Me.Label_PALLET_L, "Label_PALLET_L")
        Me.Label_PALLET_L.Name = "Label_PALLET_L"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TextBox_Pallet_Volume
        '
        resources.ApplyResources(Me.TextBox_Pallet_Volume, "TextBox_Pallet_Volume")
        Me.TextBox_Pallet_Volume.Name = "TextBox_Pallet_Volume"
        '
        'TextBox_Pallet_Altezza
        '
        resources.ApplyResources(Me.TextBox_Pallet_Altezza, "TextBox_Pallet_Altezza")
        Me.TextBox_Pallet_Altezza.Name = "TextBox_Pallet_Altezza"
        '
        'Label_Pallet_Altezza
        '
        resources.ApplyResources(Me.Label_Pallet_Altezza, "Label_Pallet_Altezza")
        Me.Label_Pallet_Altezza.Name = "Label_Pallet_Altezza"
        '
        'CheckBox_PALLET_STANDARD
        '
        resources.ApplyResources(Me.CheckBox_PALLET_STANDARD, "CheckBox_PALLET_STANDARD")
        Me.CheckBox_PALLET_STANDARD.Name = "CheckBox_PALLET_STANDARD"
        Me.CheckBox_PALLET_STANDARD.UseVisualStyleBackColor = True
        '
        'Label_Info_Fasciatore
        '
        resources.ApplyResources(Me.Label_Info_Fasciatore, "Label_Info_Fasciatore")
        Me.Label_Info_Fasciatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label_Info_Fasciatore.Name = "Label_Info_Fasciatore"
        '
        'Label_FASCIATORE_SELEZIONATO
        '
        resources.ApplyResources(Me.Label_FASCIATORE_SELEZIONATO, "Label_FASCIATORE_SELEZIONATO")
        Me.Label_FASCIATORE_SELEZIONATO.Name = "Label_FASCIATORE_SELEZIONATO"
        '
        'Button_PKG_Del
        '
        resources.ApplyResources(Me.Button_PKG_Del, "Button_PKG_Del")
        Me.Button_PKG_Del.Name = "Button_PKG_Del"
        Me.Button_PKG_Del.UseVisualStyleBackColor = True
        '
        'Button_PKG_Sel
        '
        resources.ApplyResources(Me.Button_PKG_Sel, "Button_PKG_Sel")
        Me.Button_PKG_Sel.Name = "Button_PKG_Sel"
        Me.Button_PKG_Sel.UseVisualStyleBackColor = True
        '
        'Label_PKG_FASCIATORI_PALLET
        '
        resources.ApplyResources(Me.Label_PKG_FASCIATORI_PALLET, "Label_PKG_FASCIATORI_PALLET")
        Me.Label_PKG_FASCIATORI_PALLET.Name = "Label_PKG_FASCIATORI_PALLET"
        '
        'ListBox_Device
        '
        resources.ApplyResources(Me.ListBox_Device, "ListBox_Device")
        Me.ListBox_Device.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListBox_Device.FormattingEnabled = True
        Me.ListBox_Device.Name = "ListBox_Device"
        '
        'PictureBox_Logo
        '
        resources.ApplyResources(Me.PictureBox_Logo, "PictureBox_Logo")
        Me.PictureBox_Logo.Name = "PictureBox_Logo"
        Me.PictureBox_Logo.TabStop = False
        '
        'StatusStrip_Info
        '
        Me.StatusStrip_Info.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip_Info.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLingua, Me.ToolStripStatusFlagSalvaScelte, Me.ToolStripStatusLabel_LogFileOn, Me.ToolStripStatusLabel_Nome_Layout, Me.ToolStripStatusLabel_DriverPrinter})
        resources.ApplyResources(Me.StatusStrip_Info, "StatusStrip_Info")
        Me.StatusStrip_Info.Name = "StatusStrip_Info"
        '
        'ToolStripStatusLingua
        '
        Me.ToolStripStatusLingua.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLingua.Name = "ToolStripStatusLingua"
        resources.ApplyResources(Me.ToolStripStatusLingua, "ToolStripStatusLingua")
        '
        'ToolStripStatusFlagSalvaScelte
        '
        Me.ToolStripStatusFlagSalvaScelte.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusFlagSalvaScelte.Name = "ToolStripStatusFlagSalvaScelte"
        resources.ApplyResources(Me.ToolStripStatusFlagSalvaScelte, "ToolStripStatusFlagSalvaScelte")
        '
        'ToolStripStatusLabel_LogFileOn
        '
        Me.ToolStripStatusLabel_LogFileOn.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel_LogFileOn.Name = "ToolStripStatusLabel_LogFileOn"
        resources.ApplyResources(Me.ToolStripStatusLabel_LogFileOn, "ToolStripStatusLabel_LogFileOn")
        '
        'ToolStripStatusLabel_Nome_Layout
        '
        Me.ToolStripStatusLabel_Nome_Layout.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        resources.ApplyResources(Me.ToolStripStatusLabel_Nome_Layout, "ToolStripStatusLabel_Nome_Layout")
        Me.ToolStripStatusLabel_Nome_Layout.Name = "ToolStripStatusLabel_Nome_Layout"
        '
        'ToolStripStatusLabel_DriverPrinter
        '
        resources.ApplyResources(Me.ToolStripStatusLabel_DriverPrinter, "ToolStripStatusLabel_DriverPrinter")
        Me.ToolStripStatusLabel_DriverPrinter.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel_DriverPrinter.Name = "ToolStripStatusLabel_DriverPrinter"
        Me.ToolStripStatusLabel_DriverPrinter.Tag = ""
        '
        'PrintDialog_Setting
        '
        Me.PrintDialog_Setting.AllowPrintToFile = False
        Me.PrintDialog_Setting.AllowSelection = True
        Me.PrintDialog_Setting.ShowHelp = True
        Me.PrintDialog_Setting.UseEXDialog = True
        '
        'OpenFileDialog_File
        '
        Me.OpenFileDialog_File.FileName = "OpenFileDialog1"
        '
        'Timer_Refresh_Form
        '
        Me.Timer_Refresh_Form.Interval = 1000
        '
        'ToolTip_Info
        '
        Me.ToolTip_Info.IsBalloon = True
        Me.ToolTip_Info.ToolTipTitle = "Info"
        '
        'ToolTip_Info_ListBox_Device
        '
        Me.ToolTip_Info_ListBox_Device.IsBalloon = True
        Me.ToolTip_Info_ListBox_Device.ToolTipTitle = "Info"
        '
        'ImageList_Ico
        '
        Me.ImageList_Ico.ImageStream = CType(resources.GetObject("ImageList_Ico.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Ico.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Ico.Images.SetKeyName(0, "PKG-PRINT_LOGO")
        '
        'NotifyIcon_PKG_PRINT
        '
        Me.NotifyIcon_PKG_PRINT.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        resources.ApplyResources(Me.NotifyIcon_PKG_PRINT, "NotifyIcon_PKG_PRINT")
        '
        'FormMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel_Form)
        Me.Controls.Add(Me.MenuStrip_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip_Main
        Me.Name = "FormMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.MenuStrip_Main.ResumeLayout(False)
        Me.MenuStrip_Main.PerformLayout()
        Me.Panel_Form.ResumeLayout(False)
        Me.Panel_Form.PerformLayout()
        Me.Panel_Stampa.ResumeLayout(False)
        Me.Panel_Stampa.PerformLayout()
        Me.Panel_Debug_Progressivo.ResumeLayout(False)
        Me.Panel_Debug_Progressivo.PerformLayout()
        Me.Panel_Ragione_Sociale.ResumeLayout(False)
        Me.Panel_Ragione_Sociale.PerformLayout()
        Me.Panel_Peso_Bilancia.ResumeLayout(False)
        Me.Panel_Peso_Bilancia.PerformLayout()
        Me.Panel_Pallet_Info.ResumeLayout(False)
        Me.Panel_Pallet_Info.PerformLayout()
        Me.Panel_PALLET_FUORI_STD.ResumeLayout(False)
        Me.Panel_PALLET_FUORI_STD.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip_Info.ResumeLayout(False)
        Me.StatusStrip_Info.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip_Main As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UscitaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_Form As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip_Info As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel_DriverPrinter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel_Nome_Layout As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLingua As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SelezionaStampanteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDialog_Setting As System.Windows.Forms.PrintDialog
    Friend WithEvents PictureBox_Logo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripStatusFlagSalvaScelte As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ListBox_Device As System.Windows.Forms.ListBox
    Friend WithEvents Button_PKG_Del As System.Windows.Forms.Button
    Friend WithEvents Button_PKG_Sel As System.Windows.Forms.Button
    Friend WithEvents Label_PKG_FASCIATORI_PALLET As System.Windows.Forms.Label
    Friend WithEvents SelezionaLayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel_Peso_Bilancia As System.Windows.Forms.Panel
    Friend WithEvents Button_Bilancia_Richiesta_Peso_KG As System.Windows.Forms.Button
    Friend WithEvents TextBox_Peso_Bilancia As System.Windows.Forms.TextBox
    Friend WithEvents Label_Peso_Bilancia As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog_File As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label_Info_Fasciatore As System.Windows.Forms.Label
    Friend WithEvents Label_FASCIATORE_SELEZIONATO As System.Windows.Forms.Label
    Friend WithEvents Panel_Pallet_Info As System.Windows.Forms.Panel
    Friend WithEvents TextBox_Pallet_Volume As System.Windows.Forms.TextBox
    Friend WithEvents Label_Pallet_Volume As System.Windows.Forms.Label
    Friend WithEvents TextBox_Pallet_Altezza As System.Windows.Forms.TextBox
    Friend WithEvents Label_Pallet_Altezza As System.Windows.Forms.Label
    Friend WithEvents CheckBox_PALLET_STANDARD As System.Windows.Forms.CheckBox
    Friend WithEvents Label_TIPO_BILANCIA_MSG As System.Windows.Forms.Label
    Friend WithEvents Label_Contatore_Progressivo As System.Windows.Forms.Label
    Friend WithEvents Label_Progressivo As System.Windows.Forms.Label
    Friend WithEvents Timer_Controllo_File_Fasciatori As System.Windows.Forms.Timer
    Friend WithEvents TextBox_CAMPO_AGGIUNTIVO As System.Windows.Forms.TextBox
    Friend WithEvents Label_Campo_Aggiuntivo As System.Windows.Forms.Label
    Friend WithEvents Panel_Ragione_Sociale As System.Windows.Forms.Panel
    Friend WithEvents TextBox_Campo4 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Citta As System.Windows.Forms.Label
    Friend WithEvents TextBox_Campo5 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Campo4 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Campo3 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Campo3 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Campo2 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Campo2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Campo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label_Campo1 As System.Windows.Forms.Label
    Friend WithEvents Panel_PALLET_FUORI_STD As System.Windows.Forms.Panel
    Friend WithEvents TextBox_PALLET_W As System.Windows.Forms.TextBox
    Friend WithEvents Label_PALLET_W As System.Windows.Forms.Label

End Class
