-- STAND-IN for the Access language database Lingue.mdb: the build turns this file into an
-- SQLite file with Debian's sqlite3 (see src/PKGPRINT.vbproj), which stubs/OleDb.vb reads.
-- A key that is already there makes the insert fail, as the table's unique index does in Access.
-- Empty texts are menu separators.
CREATE TABLE [language] (
    [winForm] TEXT,
    [Riferimento] TEXT,
    [Componente] TEXT,
    [ita] TEXT,
    [eng] TEXT,
    UNIQUE ([winForm], [Riferimento], [Componente])
);
BEGIN;
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('lingua','lingua','lingua','Italiano','English');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Stampa','Label_N_Etichette','N. Etichette :','No. of Labels :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Stampa','Label_Layout','Layout_Etichetta.txt','Layout_Etichetta.txt');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Stampa','Label_Printer','Stampante :','Printer :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Stampa','Button_Stampa','&Stampa','&Print');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_Operatore','Operatore :','Operator :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_Campo_Aggiuntivo','Campo Aggiuntivo :','Additional Field :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_Contatore_Progressivo','000000','000000');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_Progressivo','Progressivo :','Counter :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','CheckBox_PALLET_STANDARD','Pallet Standard','Standard Pallet');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_Info_Fasciatore','-','-');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_FASCIATORE_SELEZIONATO','Fasciatore Selezionato :','Selected Wrapper :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Button_PKG_Del','&Cancella','&Delete');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Button_PKG_Sel','S&eleziona','S&elect');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Form','Label_PKG_FASCIATORI_PALLET','Pallet dai Fasciatori :','Pallets from Wrappers :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Campo1','Ragione Sociale :','Company Name :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Campo2','Indirizzo :','Address :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Campo3','CAP :','Postcode :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Citta','Città :','City :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Campo4','Provincia :','Province :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Ragione_Sociale','Label_Note','Note :','Notes :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Peso_Bilancia','Label_Peso_Bilancia','Peso :','Weight :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Peso_Bilancia','Label_Peso_Unita','kg','kg');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Peso_Bilancia','Label_TIPO_BILANCIA_MSG','Tipo Bilancia :','Scale Type :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Peso_Bilancia','Button_Bilancia_Richiesta_Peso_KG','Richiesta &Peso','Read &Weight');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Pallet_Info','Label_Pallet_Altezza','Altezza (H) :','Height (H) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Pallet_Info','Label_H_UNITA_MISURA','m','m');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Pallet_Info','Label_Pallet_Volume','Volume :','Volume :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Pallet_Info','Label_Volume_Unita_Misura','m³','m³');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_Pallet_Info','Button_Azzera_Edit_Field','&Azzera','C&lear');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_PALLET_FUORI_STD','Label_PALLET_W','STANDARD (W) :','STANDARD (W) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_PALLET_FUORI_STD','Label_W_UNITA_MISURA','m','m');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_PALLET_FUORI_STD','Label_PALLET_L','STANDARD (L) :','STANDARD (L) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','Panel_PALLET_FUORI_STD','Label_L_UNITA_MISURA','m','m');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','MenuToolStripMenuItem','&Menu','&Menu');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ModificaDatiDaFasciatoreToolStripMenuItem','&Modifica Dati da Fasciatore','&Edit Wrapper Data');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripSeparator1','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','RipristinaUltimiDatiFasciatoreStampatiToolStripMenuItem','&Ripristina Ultimi Dati Fasciatore Stampati','&Restore Last Printed Wrapper Data');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripMenuItem2','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','SelezionaLayoutToolStripMenuItem','Seleziona &Layout','Select &Layout');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripSeparator2','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','SelezionaStampanteToolStripMenuItem','Seleziona S&tampante','Select &Printer');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripMenuItem1','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','BilanciaRichiestaStatoToolStripMenuItem','&Bilancia Richiesta Stato Automatica','Automatic &Scale Reading');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripMenuItem3','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','SettingToolStripMenuItem','&Impostazioni','&Settings');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','LinguaToolStripMenuItem','&Lingua','&Language');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','ToolStripMenuItem4','','');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','InfoToolStripMenuItem','&Info','&About');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','menu','UscitaToolStripMenuItem','&Uscita','E&xit');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','MessaggioParametroStampanteMemorizzato','Parametro Stampante Memorizzato','Printer Setting Saved');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','MessaggioParametroLayoutMemorizzato','Parametro File Layout Etichetta Memorizzato','Label Layout File Setting Saved');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','MessaggioBilancia_Impossibile_Collegarsi','Impossibile Collegarsi con la Bilancia{0}{1}({2})','Cannot Connect to the Scale{0}{1}({2})');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','FormCaption_Salvataggio','Salvataggio','Saving');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','FormCaption_Attenzione','Attenzione','Warning');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','FormCaption_Errore','Errore','Error');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Reimpostare_Info_Ultimo_Fasciatore','Reimpostare Informazioni dell Ultimo Fasciatore Stampato?{0}{1}','Restore the Last Printed Wrapper Data?{0}{1}');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Nuovo_Pallet_Da_Stampare','Informazione Pallet Da Stampare presenti !! {0}Utilizzare le NUOVE Informazioni Pallet ?{1}','Pallet Data Not Yet Printed !! {0}Use the NEW Pallet Data ?{1}');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Cancellare_Elemento_Fasciatore_Selezionato','Cancellare Elemento Selezionato ?{0}{1}','Delete Selected Item ?{0}{1}');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Disabilitare_Richiesta_Stato_Automatica_Bilancia','Disabilitare Richiesta Stato Automatica Bilancia ?','Disable Automatic Scale Reading ?');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Abilitare_Richiesta_Stato_Automatica_Bilancia','Abilitare Richiesta Stato Automatica Bilancia ?','Enable Automatic Scale Reading ?');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Exit_Program','Uscire dal Programma ?','Exit the Program ?');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Edit_Fasciatore_Disabled','Disabilitare Modifica info Pallet','Disable Pallet Data Editing');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Edit_Fasciatore_Enable','Abilita Modifica info Pallet','Enable Pallet Data Editing');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Restart_Program','Riavviare il Programma !!','Restart the Program !!');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','AskMessage_Cambio_Lingua','Confermi Accesso per{0}Cambiare Lingua ?','Confirm Access to{0}Change Language ?');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_PALLET_L_STD','STANDARD (L) :','STANDARD (L) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_PALLET_W_STD','STANDARD (W) :','STANDARD (W) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_PALLET_L_NO_STD','FUORI STANDARD (L) :','NON STANDARD (L) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_PALLET_W_NO_STD','FUORI STANDARD (W) :','NON STANDARD (W) :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_Attendere','Attendere Prego....','Please Wait....');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('FormMain','message','Messaggio_Label_TIPO_BILANCIA_MSG','Tipo Bilancia :{0} ({1})','Scale Type :{0} ({1})');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('Form_Scelta_Lingua','message','MessaggioLinguaNonDisponibile','Lingua Non Disponibile','Language Not Available');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('Form_Scelta_Lingua','message','AskMessage_Conferma_Lingua','Conferma Lingua ?{0}{1}','Confirm Language ?{0}{1}');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('Form_Scelta_Lingua','message','MessaggioRiavviaProgramma','Riavvia il Programma !!','Restart the Program !!');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('Form_Scelta_Lingua','Form_Scelta_Lingua','Label_Seleziona','Seleziona :','Select :');
INSERT INTO [language] ([winForm],[Riferimento],[Componente],[ita],[eng]) VALUES ('Form_Scelta_Lingua','Form_Scelta_Lingua','Button_Conferma','&Conferma','&Confirm');
COMMIT;
