<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
    End Sub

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OeffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpeichernUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasswortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.EigenschaftenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.SeiteEinrichtenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DruckenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RückgängigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WiederholenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AusschneidenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InternenHyperlinkKopierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EinfügenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NurTextEinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.AllesMarkierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.SuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SuchenUndErsetzenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.KapitelOderDokumentLöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KapitelOderDokumentUmbenennenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.SchriftformatierungEntfernenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HyperlinkEntfernenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BildToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HyperlinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InternerHyperlinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeueTabelleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator
        Me.ZeileEinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SpalteEinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZelleEinfügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HorizontaleLinieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.KapitelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DokumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnsichtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabellenränderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DokumentendetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator
        Me.AllesErweiternToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllesReduzierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator
        Me.InhaltsverzeichnisUndTextfensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurTextfensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator
        Me.KapitelSortierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InhaltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TippDesTagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BookMEImWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonFind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonCut = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonUndo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRedo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonTwo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOne = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonHelp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonFlipFlop = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonBack = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonForward = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonNewCap = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonNewDoc = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonUp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDown = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSort = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonErweitern = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonReduzieren = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonIntLinkCopy = New System.Windows.Forms.ToolStripButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TextBoxSuchen = New System.Windows.Forms.TextBox
        Me.ButtonSuchen = New System.Windows.Forms.Button
        Me.CheckBox1Suchen = New System.Windows.Forms.CheckBox
        Me.CheckBox2Suchen = New System.Windows.Forms.CheckBox
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButtonBold = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonItalic = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonUnderline = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonFontColor = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonLeft = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonMiddle = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRight = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonIndent = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonUndent = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonNumber = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPoint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonHyperlink = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonInternalLink = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonPic = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonTable = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonBackground = New System.Windows.Forms.ToolStripButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.AxDHTMLEdit1 = New AxDHTMLEDLib.AxDHTMLEdit
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator
        Me.Ausschneiden2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Kopieren2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Einfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NurTextEinfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.InternenHyperlinkEinfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator
        Me.AllesMarkieren2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator
        Me.Schrift2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Hyperlink2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Bild2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HGFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator
        Me.ZeileEinfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SpalteEinfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ZelleEinfügen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator
        Me.ZeileLöschen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SpalteLöschen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ZelleLöschen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator
        Me.ZellenVerbinden2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ZellenAufteilen2ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeuesKapitel1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NeuesDokument1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator
        Me.Kopieren1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Einfügen1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Umbenennen1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator
        Me.InternenHyperlinkKopieren1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator
        Me.Löschen1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.AxDHTMLEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuToolStripMenuItem, Me.OeffnenToolStripMenuItem, Me.SpeichernToolStripMenuItem, Me.SpeichernUnterToolStripMenuItem, Me.PasswortToolStripMenuItem, Me.ToolStripSeparator17, Me.ImportierenToolStripMenuItem, Me.ExportierenToolStripMenuItem, Me.ToolStripSeparator18, Me.EigenschaftenToolStripMenuItem, Me.ToolStripSeparator19, Me.SeiteEinrichtenToolStripMenuItem, Me.DruckenToolStripMenuItem, Me.ToolStripSeparator20, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'NeuToolStripMenuItem
        '
        Me.NeuToolStripMenuItem.Name = "NeuToolStripMenuItem"
        Me.NeuToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeuToolStripMenuItem.Text = "&Neu"
        '
        'OeffnenToolStripMenuItem
        '
        Me.OeffnenToolStripMenuItem.Name = "OeffnenToolStripMenuItem"
        Me.OeffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OeffnenToolStripMenuItem.Text = "Ö&ffnen..."
        '
        'SpeichernToolStripMenuItem
        '
        Me.SpeichernToolStripMenuItem.Name = "SpeichernToolStripMenuItem"
        Me.SpeichernToolStripMenuItem.Text = "&Speichern"
        '
        'SpeichernUnterToolStripMenuItem
        '
        Me.SpeichernUnterToolStripMenuItem.Name = "SpeichernUnterToolStripMenuItem"
        Me.SpeichernUnterToolStripMenuItem.Text = "Speichern &unter..."
        '
        'PasswortToolStripMenuItem
        '
        Me.PasswortToolStripMenuItem.Name = "PasswortToolStripMenuItem"
        Me.PasswortToolStripMenuItem.Text = "&Passwort..."
'
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'ImportierenToolStripMenuItem
        '
        Me.ImportierenToolStripMenuItem.Name = "ImportierenToolStripMenuItem"
        Me.ImportierenToolStripMenuItem.Text = "&Importieren..."
        '
        'ExportierenToolStripMenuItem
        '
        Me.ExportierenToolStripMenuItem.Name = "ExportierenToolStripMenuItem"
        Me.ExportierenToolStripMenuItem.Text = "&Exportieren..."
'
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'EigenschaftenToolStripMenuItem
        '
        Me.EigenschaftenToolStripMenuItem.Name = "EigenschaftenToolStripMenuItem"
        Me.EigenschaftenToolStripMenuItem.Text = "Eigensc&haften"
'
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'SeiteEinrichtenToolStripMenuItem
        '
        Me.SeiteEinrichtenToolStripMenuItem.Name = "SeiteEinrichtenToolStripMenuItem"
        Me.SeiteEinrichtenToolStripMenuItem.Text = "Seite ein&richten..."
        '
        'DruckenToolStripMenuItem
        '
        Me.DruckenToolStripMenuItem.Name = "DruckenToolStripMenuItem"
        Me.DruckenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.DruckenToolStripMenuItem.Text = "&Drucken..."
'
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Text = "&Beenden"
        '
        'BearbeitenToolStripMenuItem
        '
        Me.BearbeitenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RückgängigToolStripMenuItem, Me.WiederholenToolStripMenuItem, Me.ToolStripSeparator1, Me.AusschneidenToolStripMenuItem, Me.KopierenToolStripMenuItem, Me.InternenHyperlinkKopierenToolStripMenuItem, Me.EinfügenToolStripMenuItem1, Me.NurTextEinfügenToolStripMenuItem, Me.ToolStripSeparator21, Me.AllesMarkierenToolStripMenuItem, Me.ToolStripSeparator22, Me.SuchenToolStripMenuItem, Me.SuchenUndErsetzenToolStripMenuItem, Me.ToolStripSeparator23, Me.KapitelOderDokumentLöschenToolStripMenuItem, Me.KapitelOderDokumentUmbenennenToolStripMenuItem, Me.ToolStripSeparator24, Me.SchriftformatierungEntfernenToolStripMenuItem, Me.HyperlinkEntfernenToolStripMenuItem})
        Me.BearbeitenToolStripMenuItem.Name = "BearbeitenToolStripMenuItem"
        Me.BearbeitenToolStripMenuItem.Text = "&Bearbeiten"
        '
        'RückgängigToolStripMenuItem
        '
        Me.RückgängigToolStripMenuItem.Name = "RückgängigToolStripMenuItem"
        Me.RückgängigToolStripMenuItem.Text = "&Rückgängig"
        '
        'WiederholenToolStripMenuItem
        '
        Me.WiederholenToolStripMenuItem.Name = "WiederholenToolStripMenuItem"
        Me.WiederholenToolStripMenuItem.Text = "&Wiederholen"
'
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'AusschneidenToolStripMenuItem
        '
        Me.AusschneidenToolStripMenuItem.Name = "AusschneidenToolStripMenuItem"
        Me.AusschneidenToolStripMenuItem.Text = "&Ausschneiden"
        '
        'KopierenToolStripMenuItem
        '
        Me.KopierenToolStripMenuItem.Name = "KopierenToolStripMenuItem"
        Me.KopierenToolStripMenuItem.Text = "&Kopieren"
        '
        'InternenHyperlinkKopierenToolStripMenuItem
        '
        Me.InternenHyperlinkKopierenToolStripMenuItem.Name = "InternenHyperlinkKopierenToolStripMenuItem"
        Me.InternenHyperlinkKopierenToolStripMenuItem.Text = "Internen &Hyperlink kopieren"
        '
        'EinfügenToolStripMenuItem1
        '
        Me.EinfügenToolStripMenuItem1.Name = "EinfügenToolStripMenuItem1"
        Me.EinfügenToolStripMenuItem1.Text = "&Einfügen"
        '
        'NurTextEinfügenToolStripMenuItem
        '
        Me.NurTextEinfügenToolStripMenuItem.Name = "NurTextEinfügenToolStripMenuItem"
        Me.NurTextEinfügenToolStripMenuItem.Text = "Nur &Text einfügen"
'
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'AllesMarkierenToolStripMenuItem
        '
        Me.AllesMarkierenToolStripMenuItem.Name = "AllesMarkierenToolStripMenuItem"
        Me.AllesMarkierenToolStripMenuItem.Text = "Alles &markieren"
'
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        '
        'SuchenToolStripMenuItem
        '
        Me.SuchenToolStripMenuItem.Name = "SuchenToolStripMenuItem"
        Me.SuchenToolStripMenuItem.Text = "&Suchen..."
        '
        'SuchenUndErsetzenToolStripMenuItem
        '
        Me.SuchenUndErsetzenToolStripMenuItem.Name = "SuchenUndErsetzenToolStripMenuItem"
        Me.SuchenUndErsetzenToolStripMenuItem.Text = "Suchen und Erset&zen..."
'
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        '
        'KapitelOderDokumentLöschenToolStripMenuItem
        '
        Me.KapitelOderDokumentLöschenToolStripMenuItem.Name = "KapitelOderDokumentLöschenToolStripMenuItem"
        Me.KapitelOderDokumentLöschenToolStripMenuItem.Text = "Kapitel oder Dokument &löschen"
        '
        'KapitelOderDokumentUmbenennenToolStripMenuItem
        '
        Me.KapitelOderDokumentUmbenennenToolStripMenuItem.Name = "KapitelOderDokumentUmbenennenToolStripMenuItem"
        Me.KapitelOderDokumentUmbenennenToolStripMenuItem.Text = "Kapitel oder Dokument &umbenennen"
'
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'SchriftformatierungEntfernenToolStripMenuItem
        '
        Me.SchriftformatierungEntfernenToolStripMenuItem.Name = "SchriftformatierungEntfernenToolStripMenuItem"
        Me.SchriftformatierungEntfernenToolStripMenuItem.Text = "Schrift&formatierung entfernen"
        '
        'HyperlinkEntfernenToolStripMenuItem
        '
        Me.HyperlinkEntfernenToolStripMenuItem.Name = "HyperlinkEntfernenToolStripMenuItem"
        Me.HyperlinkEntfernenToolStripMenuItem.Text = "Hyperlink e&ntfernen"
        '
        'EinfügenToolStripMenuItem
        '
        Me.EinfügenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BildToolStripMenuItem, Me.HyperlinkToolStripMenuItem, Me.InternerHyperlinkToolStripMenuItem, Me.TabelleToolStripMenuItem, Me.HorizontaleLinieToolStripMenuItem, Me.ToolStripSeparator27, Me.KapitelToolStripMenuItem, Me.DokumentToolStripMenuItem})
        Me.EinfügenToolStripMenuItem.Name = "EinfügenToolStripMenuItem"
        Me.EinfügenToolStripMenuItem.Text = "&Einfügen"
        '
        'BildToolStripMenuItem
        '
        Me.BildToolStripMenuItem.Name = "BildToolStripMenuItem"
        Me.BildToolStripMenuItem.Text = "&Bild..."
        '
        'HyperlinkToolStripMenuItem
        '
        Me.HyperlinkToolStripMenuItem.Name = "HyperlinkToolStripMenuItem"
        Me.HyperlinkToolStripMenuItem.Text = "&Hyperlink..."
        '
        'InternerHyperlinkToolStripMenuItem
        '
        Me.InternerHyperlinkToolStripMenuItem.Name = "InternerHyperlinkToolStripMenuItem"
        Me.InternerHyperlinkToolStripMenuItem.Text = "&Interner Hyperlink"
        '
        'TabelleToolStripMenuItem
        '
        Me.TabelleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueTabelleToolStripMenuItem1, Me.ToolStripSeparator26, Me.ZeileEinfügenToolStripMenuItem, Me.SpalteEinfügenToolStripMenuItem, Me.ZelleEinfügenToolStripMenuItem})
        Me.TabelleToolStripMenuItem.Name = "TabelleToolStripMenuItem"
        Me.TabelleToolStripMenuItem.Text = "&Tabelle"
        '
        'NeueTabelleToolStripMenuItem1
        '
        Me.NeueTabelleToolStripMenuItem1.Name = "NeueTabelleToolStripMenuItem1"
        Me.NeueTabelleToolStripMenuItem1.Text = "&Neue Tabelle..."
'
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        '
        'ZeileEinfügenToolStripMenuItem
        '
        Me.ZeileEinfügenToolStripMenuItem.Name = "ZeileEinfügenToolStripMenuItem"
        Me.ZeileEinfügenToolStripMenuItem.Text = "&Zeile einfügen"
        '
        'SpalteEinfügenToolStripMenuItem
        '
        Me.SpalteEinfügenToolStripMenuItem.Name = "SpalteEinfügenToolStripMenuItem"
        Me.SpalteEinfügenToolStripMenuItem.Text = "&Spalte einfügen"
        '
        'ZelleEinfügenToolStripMenuItem
        '
        Me.ZelleEinfügenToolStripMenuItem.Name = "ZelleEinfügenToolStripMenuItem"
        Me.ZelleEinfügenToolStripMenuItem.Text = "Z&elle einfügen"
        '
        'HorizontaleLinieToolStripMenuItem
        '
        Me.HorizontaleLinieToolStripMenuItem.Name = "HorizontaleLinieToolStripMenuItem"
        Me.HorizontaleLinieToolStripMenuItem.Text = "Hori&zontale Linie"
'
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        '
        'KapitelToolStripMenuItem
        '
        Me.KapitelToolStripMenuItem.Name = "KapitelToolStripMenuItem"
        Me.KapitelToolStripMenuItem.Text = "&Kapitel"
        '
        'DokumentToolStripMenuItem
        '
        Me.DokumentToolStripMenuItem.Name = "DokumentToolStripMenuItem"
        Me.DokumentToolStripMenuItem.Text = "&Dokument"
        '
        'AnsichtToolStripMenuItem
        '
        Me.AnsichtToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TabellenränderToolStripMenuItem, Me.DokumentendetailsToolStripMenuItem, Me.ToolStripSeparator28, Me.AllesErweiternToolStripMenuItem, Me.AllesReduzierenToolStripMenuItem, Me.ToolStripSeparator29, Me.InhaltsverzeichnisUndTextfensterToolStripMenuItem, Me.NurTextfensterToolStripMenuItem, Me.ToolStripSeparator30, Me.KapitelSortierenToolStripMenuItem, Me.ToolStripSeparator31, Me.OptionenToolStripMenuItem})
        Me.AnsichtToolStripMenuItem.Name = "AnsichtToolStripMenuItem"
        Me.AnsichtToolStripMenuItem.Text = "&Ansicht"
        '
        'TabellenränderToolStripMenuItem
        '
        Me.TabellenränderToolStripMenuItem.Name = "TabellenränderToolStripMenuItem"
        Me.TabellenränderToolStripMenuItem.Text = "&Tabellenränder"
        '
        'DokumentendetailsToolStripMenuItem
        '
        Me.DokumentendetailsToolStripMenuItem.Name = "DokumentendetailsToolStripMenuItem"
        Me.DokumentendetailsToolStripMenuItem.Text = "&Dokumentendetails"
'
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        '
        'AllesErweiternToolStripMenuItem
        '
        Me.AllesErweiternToolStripMenuItem.Name = "AllesErweiternToolStripMenuItem"
        Me.AllesErweiternToolStripMenuItem.Text = "Alles &erweitern"
        '
        'AllesReduzierenToolStripMenuItem
        '
        Me.AllesReduzierenToolStripMenuItem.Name = "AllesReduzierenToolStripMenuItem"
        Me.AllesReduzierenToolStripMenuItem.Text = "Alles &reduzieren"
'
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        '
        'InhaltsverzeichnisUndTextfensterToolStripMenuItem
        '
        Me.InhaltsverzeichnisUndTextfensterToolStripMenuItem.Name = "InhaltsverzeichnisUndTextfensterToolStripMenuItem"
        Me.InhaltsverzeichnisUndTextfensterToolStripMenuItem.Text = "&Inhaltsverzeichnis und Textfenster"
        '
        'NurTextfensterToolStripMenuItem
        '
        Me.NurTextfensterToolStripMenuItem.Name = "NurTextfensterToolStripMenuItem"
        Me.NurTextfensterToolStripMenuItem.Text = "&Nur Textfenster"
'
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        '
        'KapitelSortierenToolStripMenuItem
        '
        Me.KapitelSortierenToolStripMenuItem.Name = "KapitelSortierenToolStripMenuItem"
        Me.KapitelSortierenToolStripMenuItem.Text = "Kapitel &sortieren"
'
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Text = "&Optionen..."
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InhaltToolStripMenuItem, Me.TippDesTagesToolStripMenuItem, Me.BookMEImWebToolStripMenuItem, Me.ToolStripSeparator32, Me.InfoToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Text = "&?"
        '
        'InhaltToolStripMenuItem
        '
        Me.InhaltToolStripMenuItem.Name = "InhaltToolStripMenuItem"
        Me.InhaltToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.InhaltToolStripMenuItem.Text = "&Inhalt"
        '
        'TippDesTagesToolStripMenuItem
        '
        Me.TippDesTagesToolStripMenuItem.Name = "TippDesTagesToolStripMenuItem"
        Me.TippDesTagesToolStripMenuItem.Text = "&Tipp des Tages"
        '
        'BookMEImWebToolStripMenuItem
        '
        Me.BookMEImWebToolStripMenuItem.Name = "BookMEImWebToolStripMenuItem"
        Me.BookMEImWebToolStripMenuItem.Text = "BookME im &Web"
'
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Text = "Inf&o"
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.BearbeitenToolStripMenuItem, Me.EinfügenToolStripMenuItem, Me.AnsichtToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ToolStrip1
        '
        '
        'ToolStripButtonNew
        '
        Me.ToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonNew.Name = "ToolStripButtonNew"
        Me.ToolStripButtonNew.Text = "Neu"
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Text = "Öffnen"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Text = "Speichern"
'
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Text = "Drucken"
'
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ToolStripButtonFind
        '
        Me.ToolStripButtonFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFind.Name = "ToolStripButtonFind"
        Me.ToolStripButtonFind.Text = "Suchen"
'
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'ToolStripButtonCut
        '
        Me.ToolStripButtonCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonCut.Name = "ToolStripButtonCut"
        Me.ToolStripButtonCut.Text = "Ausschneiden"
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        Me.ToolStripButtonCopy.Text = "Kopieren"
        '
        'ToolStripButtonPaste
        '
        Me.ToolStripButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPaste.Name = "ToolStripButtonPaste"
        Me.ToolStripButtonPaste.Text = "Einfügen"
'
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'ToolStripButtonUndo
        '
        Me.ToolStripButtonUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonUndo.Name = "ToolStripButtonUndo"
        Me.ToolStripButtonUndo.Text = "Rückgängig"
        '
        'ToolStripButtonRedo
        '
        Me.ToolStripButtonRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRedo.Name = "ToolStripButtonRedo"
        Me.ToolStripButtonRedo.Text = "Wiederholen"
'
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'ToolStripButtonTwo
        '
        Me.ToolStripButtonTwo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonTwo.Name = "ToolStripButtonTwo"
        Me.ToolStripButtonTwo.Text = "Inhalt und Text"
        '
        'ToolStripButtonOne
        '
        Me.ToolStripButtonOne.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonOne.Name = "ToolStripButtonOne"
        Me.ToolStripButtonOne.Text = "Nur Text"
'
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'ToolStripButtonHelp
        '
        Me.ToolStripButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonHelp.Name = "ToolStripButtonHelp"
        Me.ToolStripButtonHelp.Text = "Hilfe"
'
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNew, Me.ToolStripButtonOpen, Me.ToolStripButtonSave, Me.ToolStripSeparator10, Me.ToolStripButtonPrint, Me.ToolStripSeparator11, Me.ToolStripButtonFind, Me.ToolStripSeparator12, Me.ToolStripButtonCut, Me.ToolStripButtonCopy, Me.ToolStripButtonPaste, Me.ToolStripSeparator13, Me.ToolStripButtonUndo, Me.ToolStripButtonRedo, Me.ToolStripSeparator14, Me.ToolStripButtonTwo, Me.ToolStripButtonOne, Me.ToolStripSeparator15, Me.ToolStripButtonHelp, Me.ToolStripSeparator16})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1000, 25)
        Me.ToolStrip1.TabIndex = 1
        '
        'StatusStrip1
        '
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Drücken Sie F1 um Hilfe zu erhalten"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Text = "Browser aktiv"
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 678)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(960, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 23)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(16, 16)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.TabStop = False
        Me.TextBox1.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBoxSuchen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ButtonSuchen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox1Suchen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CheckBox2Suchen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStrip3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.AxDHTMLEdit1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 629)
        Me.SplitContainer1.SplitterDistance = 250
        Me.SplitContainer1.TabIndex = 7
        '
        'ToolStrip2
        '
        '
        'ToolStripButtonFlipFlop
        '
        Me.ToolStripButtonFlipFlop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFlipFlop.Name = "ToolStripButtonFlipFlop"
        Me.ToolStripButtonFlipFlop.Text = "Suchen"
        Me.ToolStripButtonFlipFlop.ToolTipText = "Alles durchsuchen"
'
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'ToolStripButtonBack
        '
        Me.ToolStripButtonBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBack.Name = "ToolStripButtonBack"
        Me.ToolStripButtonBack.Text = "Zurück"
        '
        'ToolStripButtonForward
        '
        Me.ToolStripButtonForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonForward.Name = "ToolStripButtonForward"
        Me.ToolStripButtonForward.Text = "Vorwärts"
'
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ToolStripButtonNewCap
        '
        Me.ToolStripButtonNewCap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonNewCap.Name = "ToolStripButtonNewCap"
        Me.ToolStripButtonNewCap.Text = "Kapitel"
        '
        'ToolStripButtonNewDoc
        '
        Me.ToolStripButtonNewDoc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonNewDoc.Name = "ToolStripButtonNewDoc"
        Me.ToolStripButtonNewDoc.Text = "Dokument"
'
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'ToolStripButtonUp
        '
        Me.ToolStripButtonUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonUp.Name = "ToolStripButtonUp"
        Me.ToolStripButtonUp.Text = "Nach oben"
        '
        'ToolStripButtonDown
        '
        Me.ToolStripButtonDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonDown.Name = "ToolStripButtonDown"
        Me.ToolStripButtonDown.Text = "Nach unten"
        '
        'ToolStripButtonSort
        '
        Me.ToolStripButtonSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSort.Name = "ToolStripButtonSort"
        Me.ToolStripButtonSort.Text = "Sortieren"
'
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        '
        'ToolStripButtonErweitern
        '
        Me.ToolStripButtonErweitern.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonErweitern.Name = "ToolStripButtonErweitern"
        Me.ToolStripButtonErweitern.Text = "Erweitern"
        '
        'ToolStripButtonReduzieren
        '
        Me.ToolStripButtonReduzieren.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonReduzieren.Name = "ToolStripButtonReduzieren"
        Me.ToolStripButtonReduzieren.Text = "Reduzieren"
'
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        '
        'ToolStripButtonIntLinkCopy
        '
        Me.ToolStripButtonIntLinkCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonIntLinkCopy.Name = "ToolStripButtonIntLinkCopy"
        Me.ToolStripButtonIntLinkCopy.Text = "Link kopieren"
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonFlipFlop, Me.ToolStripSeparator7, Me.ToolStripButtonBack, Me.ToolStripButtonForward, Me.ToolStripSeparator8, Me.ToolStripButtonNewCap, Me.ToolStripButtonNewDoc, Me.ToolStripSeparator9, Me.ToolStripButtonUp, Me.ToolStripButtonDown, Me.ToolStripButtonSort, Me.ToolStripSeparator34, Me.ToolStripButtonErweitern, Me.ToolStripButtonReduzieren, Me.ToolStripSeparator33, Me.ToolStripButtonIntLinkCopy})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(250, 25)
        Me.ToolStrip2.TabIndex = 0
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 28)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(250, 598)
        Me.TreeView1.TabIndex = 1
        '
        'TextBoxSuchen
        '
        Me.TextBoxSuchen.Location = New System.Drawing.Point(3, 35)
        Me.TextBoxSuchen.Name = "TextBoxSuchen"
        Me.TextBoxSuchen.Size = New System.Drawing.Size(180, 20)
        Me.TextBoxSuchen.TabIndex = 2
        '
        'ButtonSuchen
        '
        Me.ButtonSuchen.Location = New System.Drawing.Point(182, 35)
        Me.ButtonSuchen.Name = "ButtonSuchen"
        Me.ButtonSuchen.Size = New System.Drawing.Size(60, 20)
        Me.ButtonSuchen.TabIndex = 3
        Me.ButtonSuchen.Text = "Suchen"
        Me.ButtonSuchen.UseVisualStyleBackColor = True
        '
        'CheckBox1Suchen
        '
        Me.CheckBox1Suchen.AutoSize = True
        Me.CheckBox1Suchen.Location = New System.Drawing.Point(3, 65)
        Me.CheckBox1Suchen.Name = "CheckBox1Suchen"
        Me.CheckBox1Suchen.TabIndex = 4
        Me.CheckBox1Suchen.Text = "Nur ganze Wörter"
        Me.CheckBox1Suchen.UseVisualStyleBackColor = True
        '
        'CheckBox2Suchen
        '
        Me.CheckBox2Suchen.AutoSize = True
        Me.CheckBox2Suchen.Location = New System.Drawing.Point(3, 86)
        Me.CheckBox2Suchen.Name = "CheckBox2Suchen"
        Me.CheckBox2Suchen.TabIndex = 5
        Me.CheckBox2Suchen.Text = "Groß-/Kleinschreibung beachten"
        Me.CheckBox2Suchen.UseVisualStyleBackColor = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Titel"
        Me.ColumnHeader1.Width = 220
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 0
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 120)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(244, 480)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 6
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 607)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Keine Einträge gefunden"
        '
        'ToolStrip3
        '
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Arial", "Courier New", "Georgia", "Times New Roman", "Verdana", "Tahoma"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(140, 25)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"8 pt", "10 pt", "12 pt", "14 pt", "18 pt", "24 pt", "36 pt"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(60, 25)
        '
        'ToolStripButtonBold
        '
        Me.ToolStripButtonBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBold.Name = "ToolStripButtonBold"
        Me.ToolStripButtonBold.Text = "F"
        '
        'ToolStripButtonItalic
        '
        Me.ToolStripButtonItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonItalic.Name = "ToolStripButtonItalic"
        Me.ToolStripButtonItalic.Text = "K"
        '
        'ToolStripButtonUnderline
        '
        Me.ToolStripButtonUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonUnderline.Name = "ToolStripButtonUnderline"
        Me.ToolStripButtonUnderline.Text = "U"
        '
        'ToolStripButtonFontColor
        '
        Me.ToolStripButtonFontColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFontColor.Name = "ToolStripButtonFontColor"
        Me.ToolStripButtonFontColor.Text = "Farbe"
'
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripButtonLeft
        '
        Me.ToolStripButtonLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonLeft.Name = "ToolStripButtonLeft"
        Me.ToolStripButtonLeft.Text = "Links"
        '
        'ToolStripButtonMiddle
        '
        Me.ToolStripButtonMiddle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonMiddle.Name = "ToolStripButtonMiddle"
        Me.ToolStripButtonMiddle.Text = "Mitte"
        '
        'ToolStripButtonRight
        '
        Me.ToolStripButtonRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRight.Name = "ToolStripButtonRight"
        Me.ToolStripButtonRight.Text = "Rechts"
'
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripButtonIndent
        '
        Me.ToolStripButtonIndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonIndent.Name = "ToolStripButtonIndent"
        Me.ToolStripButtonIndent.Text = "Einzug"
        '
        'ToolStripButtonUndent
        '
        Me.ToolStripButtonUndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonUndent.Name = "ToolStripButtonUndent"
        Me.ToolStripButtonUndent.Text = "Auszug"
'
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripButtonNumber
        '
        Me.ToolStripButtonNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonNumber.Name = "ToolStripButtonNumber"
        Me.ToolStripButtonNumber.Text = "Nummern"
        '
        'ToolStripButtonPoint
        '
        Me.ToolStripButtonPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPoint.Name = "ToolStripButtonPoint"
        Me.ToolStripButtonPoint.Text = "Punkte"
'
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripButtonHyperlink
        '
        Me.ToolStripButtonHyperlink.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonHyperlink.Name = "ToolStripButtonHyperlink"
        Me.ToolStripButtonHyperlink.Text = "Link"
        '
        'ToolStripButtonInternalLink
        '
        Me.ToolStripButtonInternalLink.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonInternalLink.Name = "ToolStripButtonInternalLink"
        Me.ToolStripButtonInternalLink.Text = "Interner Link"
        '
        'ToolStripButtonPic
        '
        Me.ToolStripButtonPic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPic.Name = "ToolStripButtonPic"
        Me.ToolStripButtonPic.Text = "Bild"
'
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'ToolStripButtonTable
        '
        Me.ToolStripButtonTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonTable.Name = "ToolStripButtonTable"
        Me.ToolStripButtonTable.Text = "Tabelle"
        '
        'ToolStripButtonBackground
        '
        Me.ToolStripButtonBackground.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBackground.Name = "ToolStripButtonBackground"
        Me.ToolStripButtonBackground.Text = "Hintergrund"
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2, Me.ToolStripButtonBold, Me.ToolStripButtonItalic, Me.ToolStripButtonUnderline, Me.ToolStripButtonFontColor, Me.ToolStripSeparator2, Me.ToolStripButtonLeft, Me.ToolStripButtonMiddle, Me.ToolStripButtonRight, Me.ToolStripSeparator3, Me.ToolStripButtonIndent, Me.ToolStripButtonUndent, Me.ToolStripSeparator4, Me.ToolStripButtonNumber, Me.ToolStripButtonPoint, Me.ToolStripSeparator5, Me.ToolStripButtonHyperlink, Me.ToolStripButtonInternalLink, Me.ToolStripButtonPic, Me.ToolStripSeparator6, Me.ToolStripButtonTable, Me.ToolStripButtonBackground})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(746, 25)
        Me.ToolStrip3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(3, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(740, 16)
        Me.Label1.TabIndex = 1
        '
        'AxDHTMLEdit1
        '
        Me.AxDHTMLEdit1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxDHTMLEdit1.Location = New System.Drawing.Point(0, 45)
        Me.AxDHTMLEdit1.Name = "AxDHTMLEdit1"
        Me.AxDHTMLEdit1.Size = New System.Drawing.Size(746, 581)
        Me.AxDHTMLEdit1.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        '
        'EditierenToolStripMenuItem
        '
        Me.EditierenToolStripMenuItem.Name = "EditierenToolStripMenuItem"
        Me.EditierenToolStripMenuItem.Text = "Editieren"
'
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        '
        'Ausschneiden2ToolStripMenuItem1
        '
        Me.Ausschneiden2ToolStripMenuItem1.Name = "Ausschneiden2ToolStripMenuItem1"
        Me.Ausschneiden2ToolStripMenuItem1.Text = "Ausschneiden"
        '
        'Kopieren2ToolStripMenuItem1
        '
        Me.Kopieren2ToolStripMenuItem1.Name = "Kopieren2ToolStripMenuItem1"
        Me.Kopieren2ToolStripMenuItem1.Text = "Kopieren"
        '
        'Einfügen2ToolStripMenuItem1
        '
        Me.Einfügen2ToolStripMenuItem1.Name = "Einfügen2ToolStripMenuItem1"
        Me.Einfügen2ToolStripMenuItem1.Text = "Einfügen"
        '
        'NurTextEinfügen2ToolStripMenuItem1
        '
        Me.NurTextEinfügen2ToolStripMenuItem1.Name = "NurTextEinfügen2ToolStripMenuItem1"
        Me.NurTextEinfügen2ToolStripMenuItem1.Text = "Nur Text einfügen"
        '
        'InternenHyperlinkEinfügen2ToolStripMenuItem1
        '
        Me.InternenHyperlinkEinfügen2ToolStripMenuItem1.Name = "InternenHyperlinkEinfügen2ToolStripMenuItem1"
        Me.InternenHyperlinkEinfügen2ToolStripMenuItem1.Text = "Internen Hyperlink einfügen"
'
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        '
        'AllesMarkieren2ToolStripMenuItem1
        '
        Me.AllesMarkieren2ToolStripMenuItem1.Name = "AllesMarkieren2ToolStripMenuItem1"
        Me.AllesMarkieren2ToolStripMenuItem1.Text = "Alles markieren"
'
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        '
        'Schrift2ToolStripMenuItem1
        '
        Me.Schrift2ToolStripMenuItem1.Name = "Schrift2ToolStripMenuItem1"
        Me.Schrift2ToolStripMenuItem1.Text = "Schrift..."
        '
        'Hyperlink2ToolStripMenuItem1
        '
        Me.Hyperlink2ToolStripMenuItem1.Name = "Hyperlink2ToolStripMenuItem1"
        Me.Hyperlink2ToolStripMenuItem1.Text = "Hyperlink..."
        '
        'Bild2ToolStripMenuItem1
        '
        Me.Bild2ToolStripMenuItem1.Name = "Bild2ToolStripMenuItem1"
        Me.Bild2ToolStripMenuItem1.Text = "Bild..."
        '
        'HGFToolStripMenuItem1
        '
        Me.HGFToolStripMenuItem1.Name = "HGFToolStripMenuItem1"
        Me.HGFToolStripMenuItem1.Text = "Hintergrundfarbe"
'
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        '
        'ZeileEinfügen2ToolStripMenuItem1
        '
        Me.ZeileEinfügen2ToolStripMenuItem1.Name = "ZeileEinfügen2ToolStripMenuItem1"
        Me.ZeileEinfügen2ToolStripMenuItem1.Text = "Zeile einfügen"
        '
        'SpalteEinfügen2ToolStripMenuItem1
        '
        Me.SpalteEinfügen2ToolStripMenuItem1.Name = "SpalteEinfügen2ToolStripMenuItem1"
        Me.SpalteEinfügen2ToolStripMenuItem1.Text = "Spalte einfügen"
        '
        'ZelleEinfügen2ToolStripMenuItem1
        '
        Me.ZelleEinfügen2ToolStripMenuItem1.Name = "ZelleEinfügen2ToolStripMenuItem1"
        Me.ZelleEinfügen2ToolStripMenuItem1.Text = "Zelle einfügen"
'
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        '
        'ZeileLöschen2ToolStripMenuItem1
        '
        Me.ZeileLöschen2ToolStripMenuItem1.Name = "ZeileLöschen2ToolStripMenuItem1"
        Me.ZeileLöschen2ToolStripMenuItem1.Text = "Zeile löschen"
        '
        'SpalteLöschen2ToolStripMenuItem1
        '
        Me.SpalteLöschen2ToolStripMenuItem1.Name = "SpalteLöschen2ToolStripMenuItem1"
        Me.SpalteLöschen2ToolStripMenuItem1.Text = "Spalte löschen"
        '
        'ZelleLöschen2ToolStripMenuItem1
        '
        Me.ZelleLöschen2ToolStripMenuItem1.Name = "ZelleLöschen2ToolStripMenuItem1"
        Me.ZelleLöschen2ToolStripMenuItem1.Text = "Zelle löschen"
'
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        '
        'ZellenVerbinden2ToolStripMenuItem1
        '
        Me.ZellenVerbinden2ToolStripMenuItem1.Name = "ZellenVerbinden2ToolStripMenuItem1"
        Me.ZellenVerbinden2ToolStripMenuItem1.Text = "Zellen verbinden"
        '
        'ZellenAufteilen2ToolStripMenuItem1
        '
        Me.ZellenAufteilen2ToolStripMenuItem1.Name = "ZellenAufteilen2ToolStripMenuItem1"
        Me.ZellenAufteilen2ToolStripMenuItem1.Text = "Zelle aufteilen"
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditierenToolStripMenuItem, Me.ToolStripSeparator25, Me.Ausschneiden2ToolStripMenuItem1, Me.Kopieren2ToolStripMenuItem1, Me.Einfügen2ToolStripMenuItem1, Me.NurTextEinfügen2ToolStripMenuItem1, Me.InternenHyperlinkEinfügen2ToolStripMenuItem1, Me.ToolStripSeparator35, Me.AllesMarkieren2ToolStripMenuItem1, Me.ToolStripSeparator36, Me.Schrift2ToolStripMenuItem1, Me.Hyperlink2ToolStripMenuItem1, Me.Bild2ToolStripMenuItem1, Me.HGFToolStripMenuItem1, Me.ToolStripSeparator37, Me.ZeileEinfügen2ToolStripMenuItem1, Me.SpalteEinfügen2ToolStripMenuItem1, Me.ZelleEinfügen2ToolStripMenuItem1, Me.ToolStripSeparator38, Me.ZeileLöschen2ToolStripMenuItem1, Me.SpalteLöschen2ToolStripMenuItem1, Me.ZelleLöschen2ToolStripMenuItem1, Me.ToolStripSeparator39, Me.ZellenVerbinden2ToolStripMenuItem1, Me.ZellenAufteilen2ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'ContextMenuStrip2
        '
        '
        'NeuesKapitel1ToolStripMenuItem1
        '
        Me.NeuesKapitel1ToolStripMenuItem1.Name = "NeuesKapitel1ToolStripMenuItem1"
        Me.NeuesKapitel1ToolStripMenuItem1.Text = "Neues Kapitel"
        '
        'NeuesDokument1ToolStripMenuItem1
        '
        Me.NeuesDokument1ToolStripMenuItem1.Name = "NeuesDokument1ToolStripMenuItem1"
        Me.NeuesDokument1ToolStripMenuItem1.Text = "Neues Dokument"
'
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        '
        'Kopieren1ToolStripMenuItem1
        '
        Me.Kopieren1ToolStripMenuItem1.Name = "Kopieren1ToolStripMenuItem1"
        Me.Kopieren1ToolStripMenuItem1.Text = "Kopieren"
        '
        'Einfügen1ToolStripMenuItem1
        '
        Me.Einfügen1ToolStripMenuItem1.Name = "Einfügen1ToolStripMenuItem1"
        Me.Einfügen1ToolStripMenuItem1.Text = "Einfügen"
        '
        'Umbenennen1ToolStripMenuItem1
        '
        Me.Umbenennen1ToolStripMenuItem1.Name = "Umbenennen1ToolStripMenuItem1"
        Me.Umbenennen1ToolStripMenuItem1.Text = "Umbenennen"
'
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        '
        'InternenHyperlinkKopieren1ToolStripMenuItem1
        '
        Me.InternenHyperlinkKopieren1ToolStripMenuItem1.Name = "InternenHyperlinkKopieren1ToolStripMenuItem1"
        Me.InternenHyperlinkKopieren1ToolStripMenuItem1.Text = "Internen Hyperlink kopieren"
'
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        '
        'Löschen1ToolStripMenuItem1
        '
        Me.Löschen1ToolStripMenuItem1.Name = "Löschen1ToolStripMenuItem1"
        Me.Löschen1ToolStripMenuItem1.Text = "Löschen"
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeuesKapitel1ToolStripMenuItem1, Me.NeuesDokument1ToolStripMenuItem1, Me.ToolStripSeparator40, Me.Kopieren1ToolStripMenuItem1, Me.Einfügen1ToolStripMenuItem1, Me.Umbenennen1ToolStripMenuItem1, Me.ToolStripSeparator41, Me.InternenHyperlinkKopieren1ToolStripMenuItem1, Me.ToolStripSeparator42, Me.Löschen1ToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'Timer1
        '
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "BookME - [unbenannt.bme]"
        Me.PictureBox1.BringToFront()
        CType(Me.AxDHTMLEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RückgängigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WiederholenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMiddle As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonIndent As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonUndent As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonNumber As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPoint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonHyperlink As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonInternalLink As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EigenschaftenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SeiteEinrichtenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DruckenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AnsichtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxDHTMLEdit1 As AxDHTMLEDLib.AxDHTMLEdit
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripButtonFontColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents AusschneidenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternenHyperlinkKopierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinfügenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurTextEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllesMarkierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenUndErsetzenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KapitelOderDokumentLöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KapitelOderDokumentUmbenennenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SchriftformatierungEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HyperlinkEntfernenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BildToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HyperlinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternerHyperlinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabelleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZeileEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpalteEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZelleEinfügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontaleLinieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KapitelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabellenränderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentendetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllesErweiternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllesReduzierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InhaltsverzeichnisUndTextfensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurTextfensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KapitelSortierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InhaltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TippDesTagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BookMEImWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonIntLinkCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonSuchen As System.Windows.Forms.Button
    Friend WithEvents TextBoxSuchen As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2Suchen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1Suchen As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonErweitern As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonReduzieren As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NeueTabelleToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ausschneiden2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Kopieren2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Einfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurTextEinfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternenHyperlinkEinfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AllesMarkieren2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Schrift2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Hyperlink2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bild2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeileEinfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpalteEinfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZelleEinfügen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZeileLöschen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpalteLöschen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZelleLöschen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZellenVerbinden2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZellenAufteilen2ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NeuesKapitel1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeuesDokument1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Kopieren1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Einfügen1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Umbenennen1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InternenHyperlinkKopieren1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Löschen1ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HGFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonBackground As System.Windows.Forms.ToolStripButton

End Class
