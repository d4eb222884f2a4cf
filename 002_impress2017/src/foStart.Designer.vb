Partial Class foStart
    Inherits System.Windows.Forms.Form

    'WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foStart))
        Me.mnStart = New System.Windows.Forms.MenuStrip()
        Me.mnDatenbank = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaÖffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaSchliessen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaLetzteDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnDaOpenFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaOpenFile8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnDaÖffnenSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnDaEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeuRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeuBuch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeuPerson = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnNeuWordDokument = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeuBild = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnNeuOutlookAtt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBearb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBeaKopie = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBeaVolltext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnBeaFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnBeaReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnBeaPers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBeaPersStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnBeaPersMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnBeaCopyDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExtra = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExEinstellungen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExOptAktAdr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExOptPassAdr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExOptAnzNVO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExOptAnzVNO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExAnzErledigteRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExAnzFontPlus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExAnzFontMinus = New System.Windows.Forms.ToolStripMenuItem()
        Me.Seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExImExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExImObnerel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExExOutlook = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExWordRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExWordBriefC5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExWordA4EtikettenAdressen6xHerma4653 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnExExcelTabelleAkt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelTabelleKomplett = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelBuchVerändert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelBuchNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelAnrede1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelAnredeBeruf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnExExcelUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.nmExExcelUserDefine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHiTipps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHiAbkAusn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHiChangeImpress2017 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnHiSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHiFeedback = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnHiSpenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnHiImpressum = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.statErfasst = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statBearbeitet = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statRes = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statBuch = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statPers = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statPersonStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statGrNr = New System.Windows.Forms.ToolStripStatusLabel()
        Me.syListe = New System.Windows.Forms.ToolStrip()
        Me.btResNeu = New System.Windows.Forms.ToolStripButton()
        Me.btBuchNeu = New System.Windows.Forms.ToolStripButton()
        Me.btPersNeu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.btResShortKey = New System.Windows.Forms.ToolStripButton()
        Me.coRes = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.teRes = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btGrBibChange = New System.Windows.Forms.ToolStripButton()
        Me.btComboRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.coStw = New System.Windows.Forms.ComboBox()
        Me.coBib = New System.Windows.Forms.ComboBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabRes = New System.Windows.Forms.TabPage()
        Me.PanelResGr = New System.Windows.Forms.Panel()
        Me.grRes = New System.Windows.Forms.DataGridView()
        Me.ConResgrRes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResColKill = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResColConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResCol_eBook_Bibliothek = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResRowDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelRes2 = New System.Windows.Forms.Panel()
        Me.SplitRes = New System.Windows.Forms.SplitContainer()
        Me.teResNotizen = New System.Windows.Forms.TextBox()
        Me.picResBox = New System.Windows.Forms.PictureBox()
        Me.conResPic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResPicOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResPicWinExplor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResPicLoadHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResPicClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResPicDelDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResPicDelDbHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.panelRes = New System.Windows.Forms.Panel()
        Me.chResVersionen = New System.Windows.Forms.CheckBox()
        Me.teResWert = New System.Windows.Forms.TextBox()
        Me.teResAblage = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.teDringlichkeit = New System.Windows.Forms.DomainUpDown()
        Me.chErledigt = New System.Windows.Forms.CheckBox()
        Me.chResGruppe = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.teResMail = New System.Windows.Forms.TextBox()
        Me.btResMail = New System.Windows.Forms.Button()
        Me.btResDel = New System.Windows.Forms.Button()
        Me.btResDatum = New System.Windows.Forms.Button()
        Me.btErinnernOutlook = New System.Windows.Forms.Button()
        Me.btResLinkNeu = New System.Windows.Forms.Button()
        Me.btResDateiNeu = New System.Windows.Forms.Button()
        Me.liResDateiPfad = New System.Windows.Forms.ListView()
        Me.conResFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResFileStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResFileOutlook = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResFileLoadClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResFileFromClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResFileToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResFileLoadHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResFilePath = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResFileDelDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResFileDelDbHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.btResWord = New System.Windows.Forms.Button()
        Me.btResNeuPanel = New System.Windows.Forms.Button()
        Me.coResArt = New System.Windows.Forms.ComboBox()
        Me.liResLinks = New System.Windows.Forms.ListView()
        Me.conMenuResLink = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResLinkStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResLinkInsert = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResLinkClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResLinkDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.teResLinkNotiz = New System.Windows.Forms.TextBox()
        Me.liResBib = New System.Windows.Forms.ListBox()
        Me.coResBib = New System.Windows.Forms.ComboBox()
        Me.coResStw = New System.Windows.Forms.ComboBox()
        Me.liResStw = New System.Windows.Forms.ListBox()
        Me.ConResliStw = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResliStwNachverfolgen = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResliStwUmbenennen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.conResliStwDelRes = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResliStwDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.teResBuchSeite = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.teResBuchNr = New System.Windows.Forms.TextBox()
        Me.coResBuchTitel = New System.Windows.Forms.ComboBox()
        Me.laResBuchTitel = New System.Windows.Forms.Label()
        Me.teResLink = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.coResAutor = New System.Windows.Forms.ComboBox()
        Me.laResAutor = New System.Windows.Forms.Label()
        Me.btResVersionNeu = New System.Windows.Forms.Button()
        Me.liResVersionen = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.teResDatum = New System.Windows.Forms.MaskedTextBox()
        Me.teResAblageNr = New System.Windows.Forms.TextBox()
        Me.coResOrt = New System.Windows.Forms.ComboBox()
        Me.laResOrt = New System.Windows.Forms.Label()
        Me.teResTitel = New System.Windows.Forms.TextBox()
        Me.laRes1 = New System.Windows.Forms.Label()
        Me.laResArt = New System.Windows.Forms.Label()
        Me.tabBuch = New System.Windows.Forms.TabPage()
        Me.PanelBuchGr = New System.Windows.Forms.Panel()
        Me.grBuch = New System.Windows.Forms.DataGridView()
        Me.conBuchgrBuch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conBuchColKill = New System.Windows.Forms.ToolStripMenuItem()
        Me.conBuchColConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.conBuchRowDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.panelBuch2 = New System.Windows.Forms.Panel()
        Me.BuchWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.teBuchNotizen = New System.Windows.Forms.TextBox()
        Me.PanelBuch = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.teBuchWebLink = New System.Windows.Forms.TextBox()
        Me.BtBuchPdfTxt = New System.Windows.Forms.Button()
        Me.btBuchDateiNeu = New System.Windows.Forms.Button()
        Me.liBuchDateiPfad = New System.Windows.Forms.ListView()
        Me.ConBuchFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConBuchFileStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConBuchFileOutlook = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConBuchFileLoadClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConBuchFileFromClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConBuchFileToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConBuchFileLoadHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConBuchFilePath = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConBuchFileDelDb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConBuchFileDelDbHd = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.teBuchWertung = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btBuchBibSeite = New System.Windows.Forms.Button()
        Me.btBuchStwSeite = New System.Windows.Forms.Button()
        Me.teBuchBibSeite = New System.Windows.Forms.TextBox()
        Me.teBuchStwSeite = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.teBuchSpezial = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.liBuchBib = New System.Windows.Forms.ListView()
        Me.GrBoxAusgeliehen = New System.Windows.Forms.GroupBox()
        Me.btBuchGeliehen = New System.Windows.Forms.Button()
        Me.chBuchGeliehen = New System.Windows.Forms.CheckBox()
        Me.coBuchGeliehen = New System.Windows.Forms.ComboBox()
        Me.teBuchGeliehen = New System.Windows.Forms.MaskedTextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.teBuchAuflage = New System.Windows.Forms.TextBox()
        Me.coBuchHauptGebiet = New System.Windows.Forms.ComboBox()
        Me.laBuchHauptgebiet = New System.Windows.Forms.Label()
        Me.coBuchFachgebiet = New System.Windows.Forms.ComboBox()
        Me.laBuchFachgebiet = New System.Windows.Forms.Label()
        Me.teBuchUnterTitel = New System.Windows.Forms.TextBox()
        Me.btBuchKopie = New System.Windows.Forms.Button()
        Me.btBuchLöschen = New System.Windows.Forms.Button()
        Me.btBuchNeuPanel = New System.Windows.Forms.Button()
        Me.coBuchGelesen = New System.Windows.Forms.ComboBox()
        Me.liBuchStw = New System.Windows.Forms.ListView()
        Me.coBuchBib = New System.Windows.Forms.ComboBox()
        Me.coBuchStw = New System.Windows.Forms.ComboBox()
        Me.teBuchJahr = New System.Windows.Forms.TextBox()
        Me.laBuchGelesen = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.teBuchISBN = New System.Windows.Forms.TextBox()
        Me.coBuchAutor = New System.Windows.Forms.ComboBox()
        Me.laBuchAutor = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.teBuchNr3 = New System.Windows.Forms.TextBox()
        Me.teBuchNr2 = New System.Windows.Forms.TextBox()
        Me.teBuchNr1 = New System.Windows.Forms.TextBox()
        Me.coBuchVerlag = New System.Windows.Forms.ComboBox()
        Me.laBuchVerlag = New System.Windows.Forms.Label()
        Me.teBuchTitel = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tabPerson = New System.Windows.Forms.TabPage()
        Me.PanelPersGr = New System.Windows.Forms.Panel()
        Me.grPers = New System.Windows.Forms.DataGridView()
        Me.ConPersgrPers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conPersColKill = New System.Windows.Forms.ToolStripMenuItem()
        Me.conPersColConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.conPersRowDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.conPersNeuGruppe = New System.Windows.Forms.ToolStripMenuItem()
        Me.conPersMailAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelPers2 = New System.Windows.Forms.Panel()
        Me.SplitPers = New System.Windows.Forms.SplitContainer()
        Me.tePersNotizen = New System.Windows.Forms.TextBox()
        Me.picPersBox = New System.Windows.Forms.PictureBox()
        Me.PanelPers = New System.Windows.Forms.Panel()
        Me.btSerienMail = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.btArbeitJetztDatum = New System.Windows.Forms.Button()
        Me.teArbeitJetztDatum = New System.Windows.Forms.MaskedTextBox()
        Me.teArbeitJetztProzent = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.teArbeitVorher = New System.Windows.Forms.TextBox()
        Me.btPersAdrClpb = New System.Windows.Forms.Button()
        Me.btPersMail = New System.Windows.Forms.Button()
        Me.teName = New System.Windows.Forms.TextBox()
        Me.btPersDel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.teBerufSocialMedia = New System.Windows.Forms.TextBox()
        Me.teBerufWebseite1 = New System.Windows.Forms.TextBox()
        Me.teBerufMail1 = New System.Windows.Forms.TextBox()
        Me.laBerufMail = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.teAusbildung1 = New System.Windows.Forms.TextBox()
        Me.teBerufAnrede = New System.Windows.Forms.TextBox()
        Me.teBerufHandy = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.teBerufLand = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.teBerufOrt = New System.Windows.Forms.TextBox()
        Me.teBerufPlz = New System.Windows.Forms.TextBox()
        Me.laBerufPlzOrt = New System.Windows.Forms.Label()
        Me.teBerufStrasse = New System.Windows.Forms.TextBox()
        Me.laBerufStrasse = New System.Windows.Forms.Label()
        Me.teKircheFirma = New System.Windows.Forms.TextBox()
        Me.laKircheFirma = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.teWeiterbildung4 = New System.Windows.Forms.TextBox()
        Me.teWeiterbildung2 = New System.Windows.Forms.TextBox()
        Me.teWeiterbildung1 = New System.Windows.Forms.TextBox()
        Me.teBerufTelefon = New System.Windows.Forms.TextBox()
        Me.teTätigkeit = New System.Windows.Forms.TextBox()
        Me.teWeiterbildung3 = New System.Windows.Forms.TextBox()
        Me.teAusbildung2 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.teVorname2 = New System.Windows.Forms.TextBox()
        Me.teAnzeigeName = New System.Windows.Forms.TextBox()
        Me.laAnzeigeName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.teGeschlecht = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.teSocialMedia2 = New System.Windows.Forms.TextBox()
        Me.teSocialMedia1 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.teWebseite = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tePartnerAnrede = New System.Windows.Forms.TextBox()
        Me.teAnrede2 = New System.Windows.Forms.TextBox()
        Me.teAnrede1 = New System.Windows.Forms.TextBox()
        Me.teHandy = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.teLand = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.teOrt = New System.Windows.Forms.TextBox()
        Me.tePlz = New System.Windows.Forms.TextBox()
        Me.laPlzOrt = New System.Windows.Forms.Label()
        Me.teAdrZusatz = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.teStrasse = New System.Windows.Forms.TextBox()
        Me.laStrasse = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.laPartnerVorname = New System.Windows.Forms.Label()
        Me.teMail2 = New System.Windows.Forms.TextBox()
        Me.teNationalität = New System.Windows.Forms.TextBox()
        Me.tePartnerNachname = New System.Windows.Forms.TextBox()
        Me.teTelefon = New System.Windows.Forms.TextBox()
        Me.teZivilstand = New System.Windows.Forms.TextBox()
        Me.teMail1 = New System.Windows.Forms.TextBox()
        Me.tePartnerVorname = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.laMail1 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.laMail2 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.btPersStatus = New System.Windows.Forms.Button()
        Me.btGebDate = New System.Windows.Forms.Button()
        Me.btOutlGebDate = New System.Windows.Forms.Button()
        Me.btPersNeuPanel = New System.Windows.Forms.Button()
        Me.coName = New System.Windows.Forms.ComboBox()
        Me.coPersGruppe = New System.Windows.Forms.ComboBox()
        Me.liPersGruppe = New System.Windows.Forms.ListBox()
        Me.ConLiPersGruppe = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conLiPersGrNachverfolgen = New System.Windows.Forms.ToolStripMenuItem()
        Me.conLiPersGrUmbenennen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.conLiPersGrDelLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.conLiPersGrDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.teGebDate = New System.Windows.Forms.MaskedTextBox()
        Me.teJahrgang = New System.Windows.Forms.TextBox()
        Me.teVorname1 = New System.Windows.Forms.TextBox()
        Me.laVorname = New System.Windows.Forms.Label()
        Me.laName = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.liVollTextFilter = New System.Windows.Forms.ListBox()
        Me.coFilter = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.conResBtShortKey = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conResBtSkNewDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResBtSkWriteDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.conResBtSkAlle = New System.Windows.Forms.ToolStripMenuItem()
        Me.conPersMail_to = New System.Windows.Forms.ToolStripMenuItem()
        Me.conPersMail_bcc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnStart.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.syListe.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabRes.SuspendLayout()
        Me.PanelResGr.SuspendLayout()
        CType(Me.grRes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConResgrRes.SuspendLayout()
        Me.panelRes2.SuspendLayout()
        CType(Me.SplitRes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitRes.Panel1.SuspendLayout()
        Me.SplitRes.Panel2.SuspendLayout()
        Me.SplitRes.SuspendLayout()
        CType(Me.picResBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conResPic.SuspendLayout()
        Me.panelRes.SuspendLayout()
        Me.conResFile.SuspendLayout()
        Me.conMenuResLink.SuspendLayout()
        Me.ConResliStw.SuspendLayout()
        Me.tabBuch.SuspendLayout()
        Me.PanelBuchGr.SuspendLayout()
        CType(Me.grBuch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conBuchgrBuch.SuspendLayout()
        Me.panelBuch2.SuspendLayout()
        Me.PanelBuch.SuspendLayout()
        Me.ConBuchFile.SuspendLayout()
        Me.GrBoxAusgeliehen.SuspendLayout()
        Me.tabPerson.SuspendLayout()
        Me.PanelPersGr.SuspendLayout()
        CType(Me.grPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConPersgrPers.SuspendLayout()
        Me.PanelPers2.SuspendLayout()
        CType(Me.SplitPers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPers.Panel1.SuspendLayout()
        Me.SplitPers.Panel2.SuspendLayout()
        Me.SplitPers.SuspendLayout()
        CType(Me.picPersBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPers.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ConLiPersGruppe.SuspendLayout()
        Me.conResBtShortKey.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnStart
        '
        Me.mnStart.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mnStart.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.mnStart.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnStart.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnDatenbank, Me.mnNeu, Me.mnBearb, Me.mnExtra, Me.HilfeToolStripMenuItem})
        Me.mnStart.Location = New System.Drawing.Point(0, 0)
        Me.mnStart.Name = "mnStart"
        Me.mnStart.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.mnStart.Size = New System.Drawing.Size(1894, 33)
        Me.mnStart.TabIndex = 0
        Me.mnStart.Text = "MenuStrip1"
        '
        'mnDatenbank
        '
        Me.mnDatenbank.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnDaÖffnen, Me.mnDaSchliessen, Me.mnDaNeu, Me.mnDaLetzteDB, Me.mnDaImport, Me.ToolStripSeparator5, Me.mnDaOpenFile1, Me.mnDaOpenFile2, Me.mnDaOpenFile3, Me.mnDaOpenFile4, Me.mnDaOpenFile5, Me.mnDaOpenFile6, Me.mnDaOpenFile7, Me.mnDaOpenFile8, Me.mnDaÖffnenSep, Me.mnDaEnd})
        Me.mnDatenbank.Name = "mnDatenbank"
        Me.mnDatenbank.Size = New System.Drawing.Size(114, 29)
        Me.mnDatenbank.Text = "Datenbank"
        '
        'mnDaÖffnen
        '
        Me.mnDaÖffnen.Name = "mnDaÖffnen"
        Me.mnDaÖffnen.Size = New System.Drawing.Size(412, 34)
        Me.mnDaÖffnen.Text = "&Öffnen"
        '
        'mnDaSchliessen
        '
        Me.mnDaSchliessen.Enabled = False
        Me.mnDaSchliessen.Name = "mnDaSchliessen"
        Me.mnDaSchliessen.Size = New System.Drawing.Size(412, 34)
        Me.mnDaSchliessen.Text = "S&chliessen"
        '
        'mnDaNeu
        '
        Me.mnDaNeu.Name = "mnDaNeu"
        Me.mnDaNeu.Size = New System.Drawing.Size(412, 34)
        Me.mnDaNeu.Text = "&Neu"
        '
        'mnDaLetzteDB
        '
        Me.mnDaLetzteDB.Enabled = False
        Me.mnDaLetzteDB.Name = "mnDaLetzteDB"
        Me.mnDaLetzteDB.Size = New System.Drawing.Size(412, 34)
        Me.mnDaLetzteDB.Text = "Letzte Datenbank automatisch starten"
        '
        'mnDaImport
        '
        Me.mnDaImport.Name = "mnDaImport"
        Me.mnDaImport.Size = New System.Drawing.Size(412, 34)
        Me.mnDaImport.Text = "Importieren impress 2008-Datenbank"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(409, 6)
        '
        'mnDaOpenFile1
        '
        Me.mnDaOpenFile1.Name = "mnDaOpenFile1"
        Me.mnDaOpenFile1.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile1.Text = "1."
        Me.mnDaOpenFile1.Visible = False
        '
        'mnDaOpenFile2
        '
        Me.mnDaOpenFile2.Name = "mnDaOpenFile2"
        Me.mnDaOpenFile2.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile2.Text = "2."
        Me.mnDaOpenFile2.Visible = False
        '
        'mnDaOpenFile3
        '
        Me.mnDaOpenFile3.Name = "mnDaOpenFile3"
        Me.mnDaOpenFile3.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile3.Text = "3."
        Me.mnDaOpenFile3.Visible = False
        '
        'mnDaOpenFile4
        '
        Me.mnDaOpenFile4.Name = "mnDaOpenFile4"
        Me.mnDaOpenFile4.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile4.Text = "4."
        Me.mnDaOpenFile4.Visible = False
        '
        'mnDaOpenFile5
        '
        Me.mnDaOpenFile5.Name = "mnDaOpenFile5"
        Me.mnDaOpenFile5.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile5.Text = "5."
        Me.mnDaOpenFile5.Visible = False
        '
        'mnDaOpenFile6
        '
        Me.mnDaOpenFile6.Name = "mnDaOpenFile6"
        Me.mnDaOpenFile6.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile6.Text = "6."
        Me.mnDaOpenFile6.Visible = False
        '
        'mnDaOpenFile7
        '
        Me.mnDaOpenFile7.Name = "mnDaOpenFile7"
        Me.mnDaOpenFile7.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile7.Text = "7."
        Me.mnDaOpenFile7.Visible = False
        '
        'mnDaOpenFile8
        '
        Me.mnDaOpenFile8.Name = "mnDaOpenFile8"
        Me.mnDaOpenFile8.Size = New System.Drawing.Size(412, 34)
        Me.mnDaOpenFile8.Text = "8."
        Me.mnDaOpenFile8.Visible = False
        '
        'mnDaÖffnenSep
        '
        Me.mnDaÖffnenSep.Name = "mnDaÖffnenSep"
        Me.mnDaÖffnenSep.Size = New System.Drawing.Size(409, 6)
        '
        'mnDaEnd
        '
        Me.mnDaEnd.Name = "mnDaEnd"
        Me.mnDaEnd.ShortcutKeyDisplayString = "ALT-F4"
        Me.mnDaEnd.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.mnDaEnd.Size = New System.Drawing.Size(412, 34)
        Me.mnDaEnd.Text = "&Beenden"
        '
        'mnNeu
        '
        Me.mnNeu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnNeuRes, Me.mnNeuBuch, Me.mnNeuPerson, Me.ToolStripSeparator11, Me.mnNeuWordDokument, Me.mnNeuBild, Me.mnNeuOutlookAtt})
        Me.mnNeu.Name = "mnNeu"
        Me.mnNeu.Size = New System.Drawing.Size(60, 29)
        Me.mnNeu.Text = "&Neu"
        '
        'mnNeuRes
        '
        Me.mnNeuRes.Enabled = False
        Me.mnNeuRes.Name = "mnNeuRes"
        Me.mnNeuRes.ShortcutKeyDisplayString = "CTRL-R"
        Me.mnNeuRes.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnNeuRes.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuRes.Text = "&Ressource"
        '
        'mnNeuBuch
        '
        Me.mnNeuBuch.Enabled = False
        Me.mnNeuBuch.Name = "mnNeuBuch"
        Me.mnNeuBuch.ShortcutKeyDisplayString = "CTRL-B"
        Me.mnNeuBuch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnNeuBuch.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuBuch.Text = "&Buch"
        '
        'mnNeuPerson
        '
        Me.mnNeuPerson.Enabled = False
        Me.mnNeuPerson.Name = "mnNeuPerson"
        Me.mnNeuPerson.ShortcutKeyDisplayString = "CTRL-P"
        Me.mnNeuPerson.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnNeuPerson.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuPerson.Text = "Person"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(651, 6)
        '
        'mnNeuWordDokument
        '
        Me.mnNeuWordDokument.Enabled = False
        Me.mnNeuWordDokument.Name = "mnNeuWordDokument"
        Me.mnNeuWordDokument.ShortcutKeyDisplayString = "CTRL-W"
        Me.mnNeuWordDokument.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnNeuWordDokument.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuWordDokument.Text = "&Word-Dokument"
        '
        'mnNeuBild
        '
        Me.mnNeuBild.Enabled = False
        Me.mnNeuBild.Name = "mnNeuBild"
        Me.mnNeuBild.ShortcutKeyDisplayString = "CTRL-I"
        Me.mnNeuBild.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnNeuBild.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuBild.Text = "Bild in Ressource einfügen"
        '
        'mnNeuOutlookAtt
        '
        Me.mnNeuOutlookAtt.Enabled = False
        Me.mnNeuOutlookAtt.Name = "mnNeuOutlookAtt"
        Me.mnNeuOutlookAtt.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnNeuOutlookAtt.Size = New System.Drawing.Size(654, 34)
        Me.mnNeuOutlookAtt.Text = "Outlook-Attachement in Ressource einfügen"
        '
        'mnBearb
        '
        Me.mnBearb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBeaKopie, Me.mnBeaVolltext, Me.ToolStripSeparator7, Me.mnBeaFilter, Me.ToolStripSeparator8, Me.mnBeaReplace, Me.ToolStripSeparator29, Me.mnBeaPers, Me.ToolStripSeparator30, Me.mnBeaCopyDB})
        Me.mnBearb.Name = "mnBearb"
        Me.mnBearb.Size = New System.Drawing.Size(111, 29)
        Me.mnBearb.Text = "Bearbeiten"
        '
        'mnBeaKopie
        '
        Me.mnBeaKopie.AutoToolTip = True
        Me.mnBeaKopie.Name = "mnBeaKopie"
        Me.mnBeaKopie.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnBeaKopie.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaKopie.Text = "Kopieren"
        Me.mnBeaKopie.ToolTipText = "Kopieren Ressource, Buch, Person"
        '
        'mnBeaVolltext
        '
        Me.mnBeaVolltext.Name = "mnBeaVolltext"
        Me.mnBeaVolltext.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnBeaVolltext.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaVolltext.Text = "Volltextsuche"
        Me.mnBeaVolltext.ToolTipText = "Springt zur Eingabe Volltextsuche"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(559, 6)
        '
        'mnBeaFilter
        '
        Me.mnBeaFilter.Enabled = False
        Me.mnBeaFilter.Name = "mnBeaFilter"
        Me.mnBeaFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnBeaFilter.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaFilter.Text = "Filter setzen und löschen..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(559, 6)
        '
        'mnBeaReplace
        '
        Me.mnBeaReplace.Enabled = False
        Me.mnBeaReplace.Name = "mnBeaReplace"
        Me.mnBeaReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnBeaReplace.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaReplace.Text = "Suchen / Ersetzen..."
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(559, 6)
        Me.ToolStripSeparator29.Visible = False
        '
        'mnBeaPers
        '
        Me.mnBeaPers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnBeaPersStatus, Me.mnBeaPersMail})
        Me.mnBeaPers.Enabled = False
        Me.mnBeaPers.Name = "mnBeaPers"
        Me.mnBeaPers.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaPers.Text = "Person..."
        Me.mnBeaPers.Visible = False
        '
        'mnBeaPersStatus
        '
        Me.mnBeaPersStatus.Name = "mnBeaPersStatus"
        Me.mnBeaPersStatus.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnBeaPersStatus.Size = New System.Drawing.Size(520, 34)
        Me.mnBeaPersStatus.Text = "Person passiv setzen"
        '
        'mnBeaPersMail
        '
        Me.mnBeaPersMail.Name = "mnBeaPersMail"
        Me.mnBeaPersMail.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnBeaPersMail.Size = New System.Drawing.Size(520, 34)
        Me.mnBeaPersMail.Text = "Mail an Personen in Tabelle"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(559, 6)
        Me.ToolStripSeparator30.Visible = False
        '
        'mnBeaCopyDB
        '
        Me.mnBeaCopyDB.Enabled = False
        Me.mnBeaCopyDB.Name = "mnBeaCopyDB"
        Me.mnBeaCopyDB.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnBeaCopyDB.Size = New System.Drawing.Size(562, 34)
        Me.mnBeaCopyDB.Text = "Datensatz in impress-DB kopieren"
        Me.mnBeaCopyDB.ToolTipText = "Ressource, Buch oder Person wird in impress-Datenbank kopiert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wählen Sie u" &
    "nter Einstellungen eine Standard-Datenbank aus oder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wählen Sie eine " &
    "Datenbank jedes Mal neu."
        '
        'mnExtra
        '
        Me.mnExtra.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnExEinstellungen, Me.mnExOption, Me.Seperator, Me.mnExImport, Me.mnExExport, Me.mnExExcelUser})
        Me.mnExtra.Name = "mnExtra"
        Me.mnExtra.Size = New System.Drawing.Size(66, 29)
        Me.mnExtra.Text = "Extra"
        '
        'mnExEinstellungen
        '
        Me.mnExEinstellungen.Enabled = False
        Me.mnExEinstellungen.Name = "mnExEinstellungen"
        Me.mnExEinstellungen.Size = New System.Drawing.Size(349, 34)
        Me.mnExEinstellungen.Text = "Einstellungen"
        '
        'mnExOption
        '
        Me.mnExOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnExOptAktAdr, Me.mnExOptPassAdr, Me.ToolStripSeparator26, Me.mnExOptAnzNVO, Me.mnExOptAnzVNO, Me.ToolStripSeparator6, Me.mnExAnzErledigteRes, Me.ToolStripSeparator32, Me.mnExAnzFontPlus, Me.mnExAnzFontMinus})
        Me.mnExOption.Enabled = False
        Me.mnExOption.Name = "mnExOption"
        Me.mnExOption.Size = New System.Drawing.Size(349, 34)
        Me.mnExOption.Text = "Ansicht"
        '
        'mnExOptAktAdr
        '
        Me.mnExOptAktAdr.CheckOnClick = True
        Me.mnExOptAktAdr.Name = "mnExOptAktAdr"
        Me.mnExOptAktAdr.Size = New System.Drawing.Size(457, 34)
        Me.mnExOptAktAdr.Text = "Aktive Adressen"
        '
        'mnExOptPassAdr
        '
        Me.mnExOptPassAdr.CheckOnClick = True
        Me.mnExOptPassAdr.Name = "mnExOptPassAdr"
        Me.mnExOptPassAdr.Size = New System.Drawing.Size(457, 34)
        Me.mnExOptPassAdr.Text = "Passive Adressen"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(454, 6)
        '
        'mnExOptAnzNVO
        '
        Me.mnExOptAnzNVO.Name = "mnExOptAnzNVO"
        Me.mnExOptAnzNVO.Size = New System.Drawing.Size(457, 34)
        Me.mnExOptAnzNVO.Text = "Anzeige: Name Vorname, Ort"
        '
        'mnExOptAnzVNO
        '
        Me.mnExOptAnzVNO.Name = "mnExOptAnzVNO"
        Me.mnExOptAnzVNO.Size = New System.Drawing.Size(457, 34)
        Me.mnExOptAnzVNO.Text = "Anzeige: Vorname Name, Ort"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(454, 6)
        '
        'mnExAnzErledigteRes
        '
        Me.mnExAnzErledigteRes.CheckOnClick = True
        Me.mnExAnzErledigteRes.Name = "mnExAnzErledigteRes"
        Me.mnExAnzErledigteRes.Size = New System.Drawing.Size(457, 34)
        Me.mnExAnzErledigteRes.Text = "Erledigte Ressourcen anzeigen"
        Me.mnExAnzErledigteRes.ToolTipText = "Ausschliesslich erledigte Ressourcen anzeigen"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(454, 6)
        '
        'mnExAnzFontPlus
        '
        Me.mnExAnzFontPlus.Name = "mnExAnzFontPlus"
        Me.mnExAnzFontPlus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D9), System.Windows.Forms.Keys)
        Me.mnExAnzFontPlus.Size = New System.Drawing.Size(457, 34)
        Me.mnExAnzFontPlus.Text = "Schriftgrösse in Textbox erhöhen"
        '
        'mnExAnzFontMinus
        '
        Me.mnExAnzFontMinus.Name = "mnExAnzFontMinus"
        Me.mnExAnzFontMinus.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D8), System.Windows.Forms.Keys)
        Me.mnExAnzFontMinus.Size = New System.Drawing.Size(457, 34)
        Me.mnExAnzFontMinus.Text = "Schriftgrösse in Textbox verkleinern"
        '
        'Seperator
        '
        Me.Seperator.Name = "Seperator"
        Me.Seperator.Size = New System.Drawing.Size(346, 6)
        '
        'mnExImport
        '
        Me.mnExImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnExImExcel, Me.mnExImObnerel, Me.ToolStripSeparator3, Me.mnExExOutlook})
        Me.mnExImport.Enabled = False
        Me.mnExImport.Name = "mnExImport"
        Me.mnExImport.Size = New System.Drawing.Size(349, 34)
        Me.mnExImport.Text = "Import / Export"
        '
        'mnExImExcel
        '
        Me.mnExImExcel.Name = "mnExImExcel"
        Me.mnExImExcel.Size = New System.Drawing.Size(468, 34)
        Me.mnExImExcel.Text = "Datenimport aus Excel / adcase..."
        '
        'mnExImObnerel
        '
        Me.mnExImObnerel.Name = "mnExImObnerel"
        Me.mnExImObnerel.Size = New System.Drawing.Size(468, 34)
        Me.mnExImObnerel.Text = "Chrischona Schweiz, Datenimport..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(465, 6)
        '
        'mnExExOutlook
        '
        Me.mnExExOutlook.Name = "mnExExOutlook"
        Me.mnExExOutlook.Size = New System.Drawing.Size(468, 34)
        Me.mnExExOutlook.Text = "Export nach Outlook (Kontakte, Geburtstage)"
        '
        'mnExExport
        '
        Me.mnExExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnExWordRes, Me.mnExWordBriefC5, Me.mnExWordA4EtikettenAdressen6xHerma4653, Me.ToolStripSeparator22, Me.mnExExcelTabelleAkt, Me.mnExExcelTabelleKomplett, Me.mnExExcelBuchVerändert, Me.mnExExcelBuchNeu, Me.ToolStripSeparator31, Me.ToolStripMenuItem2})
        Me.mnExExport.Enabled = False
        Me.mnExExport.Name = "mnExExport"
        Me.mnExExport.Size = New System.Drawing.Size(349, 34)
        Me.mnExExport.Text = "Direkte Export Funktionen"
        '
        'mnExWordRes
        '
        Me.mnExWordRes.Enabled = False
        Me.mnExWordRes.Name = "mnExWordRes"
        Me.mnExWordRes.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.mnExWordRes.Size = New System.Drawing.Size(684, 34)
        Me.mnExWordRes.Text = "Einzelne Ressource / Buch / Person in WordDatei"
        Me.mnExWordRes.ToolTipText = "Die aktuelle Ressource oder das aktuelle Buch " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "wird in eine neues Word-Dokum" &
    "ent exportiert"
        '
        'mnExWordBriefC5
        '
        Me.mnExWordBriefC5.Enabled = False
        Me.mnExWordBriefC5.Name = "mnExWordBriefC5"
        Me.mnExWordBriefC5.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.mnExWordBriefC5.Size = New System.Drawing.Size(684, 34)
        Me.mnExWordBriefC5.Text = "C5 Briefumschlag in Word adressieren"
        Me.mnExWordBriefC5.ToolTipText = "Bei Extra / Einstellungen / Personen die Absenderadresse eingeben" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "impres" &
    "s exportiert einen C5 Briefumschlag nach Word, wo dieser" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bearbeitet oder " &
    "direkt ausgedruckt werden kann."
        '
        'mnExWordA4EtikettenAdressen6xHerma4653
        '
        Me.mnExWordA4EtikettenAdressen6xHerma4653.Enabled = False
        Me.mnExWordA4EtikettenAdressen6xHerma4653.Name = "mnExWordA4EtikettenAdressen6xHerma4653"
        Me.mnExWordA4EtikettenAdressen6xHerma4653.Size = New System.Drawing.Size(684, 34)
        Me.mnExWordA4EtikettenAdressen6xHerma4653.Text = "A4 AdressEtiketten in Word"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(681, 6)
        Me.ToolStripSeparator22.Visible = False
        '
        'mnExExcelTabelleAkt
        '
        Me.mnExExcelTabelleAkt.Name = "mnExExcelTabelleAkt"
        Me.mnExExcelTabelleAkt.Size = New System.Drawing.Size(684, 34)
        Me.mnExExcelTabelleAkt.Text = "Excel, angezeigte Tabelle"
        Me.mnExExcelTabelleAkt.ToolTipText = "Angezeigte Spalten werden exportiert"
        '
        'mnExExcelTabelleKomplett
        '
        Me.mnExExcelTabelleKomplett.Name = "mnExExcelTabelleKomplett"
        Me.mnExExcelTabelleKomplett.Size = New System.Drawing.Size(684, 34)
        Me.mnExExcelTabelleKomplett.Text = "Excel, komplette Tabelle"
        Me.mnExExcelTabelleKomplett.ToolTipText = "komplette Tabelle (auch unsichtbare Spalten)"
        '
        'mnExExcelBuchVerändert
        '
        Me.mnExExcelBuchVerändert.Name = "mnExExcelBuchVerändert"
        Me.mnExExcelBuchVerändert.Size = New System.Drawing.Size(684, 34)
        Me.mnExExcelBuchVerändert.Text = "Excel, BuchNr (zuletzt veränderte)"
        Me.mnExExcelBuchVerändert.ToolTipText = "Liste gemäss Einstellungen und Extra/Einstellungen/Allgemein"
        '
        'mnExExcelBuchNeu
        '
        Me.mnExExcelBuchNeu.Name = "mnExExcelBuchNeu"
        Me.mnExExcelBuchNeu.Size = New System.Drawing.Size(684, 34)
        Me.mnExExcelBuchNeu.Text = "Excel, BuchNr (neu erfasste)"
        Me.mnExExcelBuchNeu.ToolTipText = "Liste gemäss Einstellungen und Extra/Einstellungen/Allgemein"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(681, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnExExcelAnrede1, Me.mnExExcelAnredeBeruf})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(684, 34)
        Me.ToolStripMenuItem2.Text = "Einstellungen"
        '
        'mnExExcelAnrede1
        '
        Me.mnExExcelAnrede1.CheckOnClick = True
        Me.mnExExcelAnrede1.Name = "mnExExcelAnrede1"
        Me.mnExExcelAnrede1.Size = New System.Drawing.Size(310, 34)
        Me.mnExExcelAnrede1.Text = "Anrede1 hinzufügen"
        Me.mnExExcelAnrede1.ToolTipText = "Für Seriendruck oder Etikettenanschrift " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "braucht es mindestens eine" &
    " Anrede"
        '
        'mnExExcelAnredeBeruf
        '
        Me.mnExExcelAnredeBeruf.CheckOnClick = True
        Me.mnExExcelAnredeBeruf.Name = "mnExExcelAnredeBeruf"
        Me.mnExExcelAnredeBeruf.Size = New System.Drawing.Size(310, 34)
        Me.mnExExcelAnredeBeruf.Text = "Anrede Beruf hinzufügen"
        Me.mnExExcelAnredeBeruf.ToolTipText = "Für Seriendruck oder Etikettenanschrift" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "braucht es mindestens eine Anre" &
    "de"
        '
        'mnExExcelUser
        '
        Me.mnExExcelUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.nmExExcelUserDefine, Me.ToolStripSeparator10})
        Me.mnExExcelUser.Enabled = False
        Me.mnExExcelUser.Name = "mnExExcelUser"
        Me.mnExExcelUser.Size = New System.Drawing.Size(349, 34)
        Me.mnExExcelUser.Text = "Excel-Export benutzerdefiniert"
        Me.mnExExcelUser.Visible = False
        '
        'nmExExcelUserDefine
        '
        Me.nmExExcelUserDefine.Name = "nmExExcelUserDefine"
        Me.nmExExcelUserDefine.Size = New System.Drawing.Size(392, 34)
        Me.nmExExcelUserDefine.Text = "Eigene Tabellenformate definieren..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(389, 6)
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnHiTipps, Me.mnHiAbkAusn, Me.mnHiChangeImpress2017, Me.ToolStripSeparator9, Me.mnHiSupport, Me.mnHiFeedback, Me.ToolStripSeparator20, Me.mnHiSpenden, Me.mnHiImpressum})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(64, 29)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'mnHiTipps
        '
        Me.mnHiTipps.Name = "mnHiTipps"
        Me.mnHiTipps.Size = New System.Drawing.Size(515, 34)
        Me.mnHiTipps.Text = "Tipps und Tricks..."
        '
        'mnHiAbkAusn
        '
        Me.mnHiAbkAusn.Name = "mnHiAbkAusn"
        Me.mnHiAbkAusn.Size = New System.Drawing.Size(515, 34)
        Me.mnHiAbkAusn.Text = "Abkürzungen und Ausnahmen..."
        '
        'mnHiChangeImpress2017
        '
        Me.mnHiChangeImpress2017.Name = "mnHiChangeImpress2017"
        Me.mnHiChangeImpress2017.Size = New System.Drawing.Size(515, 34)
        Me.mnHiChangeImpress2017.Text = "Veränderungen und Neuerungen in impress 2021..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(512, 6)
        '
        'mnHiSupport
        '
        Me.mnHiSupport.Name = "mnHiSupport"
        Me.mnHiSupport.Size = New System.Drawing.Size(515, 34)
        Me.mnHiSupport.Text = "Fragen, Support..."
        '
        'mnHiFeedback
        '
        Me.mnHiFeedback.Name = "mnHiFeedback"
        Me.mnHiFeedback.Size = New System.Drawing.Size(515, 34)
        Me.mnHiFeedback.Text = "Feedback..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(512, 6)
        '
        'mnHiSpenden
        '
        Me.mnHiSpenden.Name = "mnHiSpenden"
        Me.mnHiSpenden.Size = New System.Drawing.Size(515, 34)
        Me.mnHiSpenden.Text = "Spenden für das impress-Projekt..."
        '
        'mnHiImpressum
        '
        Me.mnHiImpressum.Name = "mnHiImpressum"
        Me.mnHiImpressum.Size = New System.Drawing.Size(515, 34)
        Me.mnHiImpressum.Text = "über impress..."
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(50, 24)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statErfasst, Me.ToolStripStatusLabel1, Me.statBearbeitet, Me.ToolStripStatusLabel2, Me.statRes, Me.ToolStripStatusLabel4, Me.statBuch, Me.ToolStripStatusLabel3, Me.statPers, Me.ToolStripStatusLabel5, Me.statPersonStatus, Me.ToolStripStatusLabel6, Me.statStatus, Me.ToolStripStatusLabel7, Me.statGrNr})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 1384)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(3, 0, 9, 0)
        Me.StatusStrip.ShowItemToolTips = True
        Me.StatusStrip.Size = New System.Drawing.Size(1894, 32)
        Me.StatusStrip.TabIndex = 1
        '
        'statErfasst
        '
        Me.statErfasst.Name = "statErfasst"
        Me.statErfasst.Size = New System.Drawing.Size(73, 25)
        Me.statErfasst.Text = "Erfasst: "
        Me.statErfasst.ToolTipText = "Erfassungsdatum- und Zeit"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(19, 25)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'statBearbeitet
        '
        Me.statBearbeitet.Name = "statBearbeitet"
        Me.statBearbeitet.Size = New System.Drawing.Size(95, 25)
        Me.statBearbeitet.Text = "Bearbeitet:"
        Me.statBearbeitet.ToolTipText = "Bearbeitungsdatum- und Zeit"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(19, 25)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'statRes
        '
        Me.statRes.Name = "statRes"
        Me.statRes.Size = New System.Drawing.Size(105, 25)
        Me.statRes.Text = "Ressourcen:"
        Me.statRes.ToolTipText = "Anzahl erfasste Ressourcen (in Klammer im letzten Monat)"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(19, 25)
        Me.ToolStripStatusLabel4.Text = "|"
        '
        'statBuch
        '
        Me.statBuch.Name = "statBuch"
        Me.statBuch.Size = New System.Drawing.Size(69, 25)
        Me.statBuch.Text = "Bücher:"
        Me.statBuch.ToolTipText = "Anzahl erfasste Bücher (in Klammer im letzten Monat)"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Segoe UI Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(19, 25)
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'statPers
        '
        Me.statPers.Name = "statPers"
        Me.statPers.Size = New System.Drawing.Size(93, 25)
        Me.statPers.Text = "Personen: "
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(16, 25)
        Me.ToolStripStatusLabel5.Text = "|"
        '
        'statPersonStatus
        '
        Me.statPersonStatus.Name = "statPersonStatus"
        Me.statPersonStatus.Size = New System.Drawing.Size(192, 25)
        Me.statPersonStatus.Text = "Status aktuelle Person: "
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(16, 25)
        Me.ToolStripStatusLabel6.Text = "|"
        '
        'statStatus
        '
        Me.statStatus.Name = "statStatus"
        Me.statStatus.Size = New System.Drawing.Size(172, 25)
        Me.statStatus.Text = "Status alle Personen:"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(16, 25)
        Me.ToolStripStatusLabel7.Text = "|"
        '
        'statGrNr
        '
        Me.statGrNr.Name = "statGrNr"
        Me.statGrNr.Size = New System.Drawing.Size(0, 25)
        '
        'syListe
        '
        Me.syListe.BackColor = System.Drawing.Color.WhiteSmoke
        Me.syListe.Enabled = False
        Me.syListe.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.syListe.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btResNeu, Me.btBuchNeu, Me.btPersNeu, Me.ToolStripSeparator27, Me.btResShortKey, Me.coRes, Me.ToolStripSeparator1, Me.teRes, Me.ToolStripSeparator2, Me.btGrBibChange, Me.btComboRefresh, Me.ToolStripSeparator28})
        Me.syListe.Location = New System.Drawing.Point(0, 33)
        Me.syListe.Name = "syListe"
        Me.syListe.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.syListe.Size = New System.Drawing.Size(1894, 33)
        Me.syListe.TabIndex = 0
        '
        'btResNeu
        '
        Me.btResNeu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btResNeu.Image = CType(resources.GetObject("btResNeu.Image"), System.Drawing.Image)
        Me.btResNeu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btResNeu.Name = "btResNeu"
        Me.btResNeu.Size = New System.Drawing.Size(34, 28)
        Me.btResNeu.ToolTipText = "Neue Ressource erfassen"
        '
        'btBuchNeu
        '
        Me.btBuchNeu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btBuchNeu.Image = CType(resources.GetObject("btBuchNeu.Image"), System.Drawing.Image)
        Me.btBuchNeu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btBuchNeu.Name = "btBuchNeu"
        Me.btBuchNeu.Size = New System.Drawing.Size(34, 28)
        Me.btBuchNeu.ToolTipText = "Neues Buch erfassen"
        '
        'btPersNeu
        '
        Me.btPersNeu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPersNeu.Image = CType(resources.GetObject("btPersNeu.Image"), System.Drawing.Image)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
