Imports System.Windows.Forms
Partial Class Form1
    Inherits System.Windows.Forms.Form


    Friend WithEvents DataGridViewTextBoxColumn65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn68 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn69 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn70 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn71 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn72 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvGoPeA As e_grep.GoalPenaltyDatagridView
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Beginn1HälfteDrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beginn2HälfteDrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beginn3DrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Beginn4ViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeginnOvertimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeginnPenaltyschießenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ende1HälfteDrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ende2HälfteDrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ende3DrittelViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ende4ViertelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeOvertimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeDesSpielsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusserordentlicheUnterbrechungToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveGGRS As System.Windows.Forms.Button
    Friend WithEvents btnCancelGGRS As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtGRmin As System.Windows.Forms.TextBox
    Friend WithEvents chkShowBlank As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lisGRformat As System.Windows.Forms.ListBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents panGameSettings As System.Windows.Forms.Panel
    Friend WithEvents tabGameInfo As System.Windows.Forms.TabPage
    Friend WithEvents tabRight As System.Windows.Forms.TabControl
    Friend WithEvents tabGameWinningShots As System.Windows.Forms.TabPage
    Friend WithEvents OnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GameReportDownloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GameReportUploadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ClearJerseyNumbersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoServerSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
