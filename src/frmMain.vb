Imports ADODB
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are WithEvents, so any method with a Handles clause naming one is wired to it
    ''' automatically. Assigning a new control to a field moves those handlers to the new object,
    ''' and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToolStripButtonPic As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFlipFlop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonNewCap As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonNewDoc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonTwo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOne As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The menu items follow the same WithEvents rules as the toolbar buttons. A menu item and a
    ''' button are separate objects, so each needs its own handler or Handles entry.
    ''' </summary>
    Friend WithEvents OeffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeichernUnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasswortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Set by DocumentComplete; the font combos run editor commands only after the first page.
    ''' </summary>
    Private DHTMLEditInitialized As Boolean
    ''' <summary>
    ''' The splitter width read from a .bme file, divided by 14.
    ''' </summary>
    Private PanelBreite As Integer
    ''' <summary>
    ''' ToolStrip3's button names and their editor commands, filled by InitToolbarTable.
    ''' </summary>
    Private buttonNames(12) As String
    Private buttonCmds(12) As DHTMLEDLib.DHTMLEDITCMDID

    ''' <summary>
    ''' Whole-word test of the tree search: the characters before and after the match at position
    ''' Pos (1-based) with length Länge are in Satzzeichen or are the ends of the text.
    ''' </summary>
    Private Function Checkit(ByVal Text As String, ByVal Pos As Integer, ByVal Länge As Integer) As Boolean
        If Pos > 1 Then
            If InStr(Satzzeichen, Mid(Text, Pos - 1, 1)) = 0 Then Return False
        End If
        If Pos + Länge <= Len(Text) Then
            If InStr(Satzzeichen, Mid(Text, Pos + Länge, 1)) = 0 Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows the page of the selected search hit: its tree node is selected, so AfterSelect loads
    ''' the page and sets RTextPtr.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click, ListView1.SelectedIndexChanged
        Dim Treffer() As TreeNode
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Treffer = TreeView1.Nodes.Find(ListView1.SelectedItems(0).Name, True)
        If UBound(Treffer) > -1 Then TreeView1.SelectedNode = Treffer(0)
    End Sub
End Class
