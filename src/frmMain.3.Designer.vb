Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
End Class
