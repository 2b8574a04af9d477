' Declares the controls and the class-wide working state of a Windows Forms window whose class is
' split across partial declarations; the DesignerGenerated attribute marks this declaration as the
' Windows Forms Designer's share. The controls are Friend WithEvents fields, so any method of the
' class can bind to their events with a Handles clause. The plain Dim fields are private to the
' class and shared by all its methods. They start at 0, False or Nothing, so the arrays must be
' sized with ReDim, and the collections and tables created with New, before anything reads them.
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.GraphicsSystem
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Autodesk.AECC
Imports Autodesk.AECC.Interop
Imports AECLAND = Autodesk.AECC.Interop.Land
Imports System.ComponentModel
Imports System.Math
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class C3DCALC
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because the menu item and the controls below are WithEvents fields, assigning a new instance
    ''' to one moves every Handles-bound handler to that instance, and setting it to Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents MN_OPCOES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalvarDwgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ul As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents rl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' These option indicators are status-strip labels, not check boxes, so they hold no checked
    ''' state of their own; any setting they show lives only in whatever code assigns their text or
    ''' appearance.
    ''' </summary>
    Friend WithEvents OP_AUTOCORRIGE As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EliminarInversõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OP_AUTODN As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OP_GERATRIZ As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents EsconderIníciosDeTrechoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MostrarTudoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTSUBSTTB As System.Windows.Forms.Button
    Friend WithEvents BTSUBSTPV As System.Windows.Forms.Button
    Friend WithEvents BT_NUMERA As System.Windows.Forms.Button
    Friend WithEvents BOTAO_REFAZER As System.Windows.Forms.Button
    Friend WithEvents BOTAO_DESFAZER As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' HScrollBar.Value is an Integer clamped between Minimum and Maximum, and dragging reaches at
    ''' most Maximum minus LargeChange plus one, so code reading these bars only ever gets whole
    ''' steps inside that range.
    ''' </summary>
    Friend WithEvents slider_cfj As System.Windows.Forms.HScrollBar
    Friend WithEvents slider_cfm As System.Windows.Forms.HScrollBar
    Friend WithEvents botao_aplica As System.Windows.Forms.Button
    Friend WithEvents botao_recarregar As System.Windows.Forms.Button
    Friend WithEvents botao_minimiza As System.Windows.Forms.Button
    Friend WithEvents botao_zoommenos As System.Windows.Forms.Button
    Friend WithEvents botao_zoomais As System.Windows.Forms.Button
    Friend WithEvents botao_zoom As System.Windows.Forms.Button
    ''' <summary>
    ''' The three grids are separate controls, each with its own Columns collection, so a column
    ''' field can belong to only one of them at a time.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents VARIAVEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VALOR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNIDADE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EscolherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripTextBox exposes only string Text, so any numeric use of this box must parse it,
    ''' and that parse can fail on empty or non-numeric input.
    ''' </summary>
    Friend WithEvents BOX_EXAGERO As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BT_RESUMO As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CB_PARTLIST As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LINHA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRIORIDADE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MENSAGEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCTM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCTJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DEXT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCOEF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DEXTFIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DSEXT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DSEXTFIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTRR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DNMAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTCBL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DAREA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCXA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DSCXA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DQESC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCOEFR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DSAREAREAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DQCAP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVSP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVREAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DQI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DQF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCINI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DSCINI As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A DataGridViewComboBoxColumn raises the grid's DataError event when a cell holds a value
    ''' that isn't in the column's Items or data source, so every value written to these cells must
    ''' first appear in that list.
    ''' </summary>
    Friend WithEvents DDN As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DLF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DLI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DINCTB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCFM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DCD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPRFM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPRFJ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DTP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DDEG As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOFFSET As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DVALA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCMEC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESCMAN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DATERMEC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DATERMAN As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Like the combo column above, these two reject cell values missing from their item lists
    ''' through DataError rather than showing them.
    ''' </summary>
    Friend WithEvents DPMSURF As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DTRSURF As System.Windows.Forms.DataGridViewComboBoxColumn

    ''=====VARIAVEIS GLOBAIS
    Dim PROCESSA_EVENTOS, DOSCROLL As Boolean
    ''' <summary>
    ''' Each name on a Dim line with a shared As clause gets its own separate Double field, and
    ''' every one of them starts at 0.
    ''' </summary>
    Dim DECLMIN, ALT_ESC_MAN, TR, COBRIMENTO, COEF_C, TC As Double
    Dim VMAX, VMIN, PRFMAX, LAMMAX, DEGMAX, CTR, Q As Double
    Dim PINI, PFIM, QMI, QMF, TI, TF, TINF, K1, K2 As Double
    Dim GAMA, TTRAT, QMIN, HMINPV As Double ' ===AUX ESGOTO atribuidos durante calculo e usados para numerar rede
    ''' <summary>
    ''' Until assigned, these Doubles are 0, and Double division by 0 yields Infinity or NaN instead
    ''' of throwing, so a value read before a calculation has filled it passes silently into later
    ''' results.
    ''' </summary>
    Dim g, ctm, ctj, cfm, cfj, cd, dn, larg, wtk, dnext, inc, ws, hs, maxc, minc, ext, gsem, vala, hlam, exttotal As Double
    Dim LTOTALFIC, LTOTAL, SEXTFIC, semec, seman, srmec, srmean, deg, prfm, prfj, nman As Double
    ''' <summary>
    ''' These arrays have no size here, so each is Nothing until ReDim runs, and indexing one
    ''' earlier throws NullReferenceException. LC and LTCBL sit in a second As clause on the same
    ''' line but have the same Double() type.
    ''' </summary>
    Dim LCFM(), LCD(), LCINI(), LCOEF() As Double, LC(), LTCBL() As Double, LOFFSET() As Double
    ''' <summary>
    ''' The string is Nothing until assigned.
    ''' </summary>
    Dim COLLSOFF As String
    ''' <summary>
    ''' An Integer field starts at 0, so before any assignment this mode reads as 0.
    ''' </summary>
    Dim CURRENT_CALC_MODE As Integer
    Dim COLORE_COUNT As Integer
    Dim RENUM As Boolean
    ''' <summary>
    ''' VB checks Integer arithmetic by default, so a count that passes Integer.MaxValue throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Dim N_EQ, QTD As Integer
    'Requirements for undo function
    Dim UNDOLIST, REDOLIST As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Together with MOUSEROW, this string and integer pair are plain fields with no link to the
    ''' grid, so they keep whatever was last assigned until overwritten.
    ''' </summary>
    Dim MOUSECOLUMN As String
    Dim DREN_COLS, RALROVO_COLS, NOMETEMPLATE As String
    Dim MOUSEROW As Integer
    ''' <summary>
    ''' The array holds Civil 3D COM interop pipe objects and stays Nothing until ReDim gives it a
    ''' size; its elements are Nothing until each is set.
    ''' </summary>
    Dim LTUBO() As Autodesk.AECC.Interop.Pipe.AeccPipe
    ''' <summary>
    ''' Both offsets start at 0.
    ''' </summary>
    Dim OFFSET, OVERDIST As Double
    ''' <summary>
    ''' The string is Nothing until first assigned.
    ''' </summary>
    Dim CALCOPTION As String
    ''' <summary>
    ''' Both tables are Nothing until created with New; columns must then be added before rows can
    ''' carry values.
    ''' </summary>
    Dim DT_EQ, DT_SURF As System.Data.DataTable

End Class
