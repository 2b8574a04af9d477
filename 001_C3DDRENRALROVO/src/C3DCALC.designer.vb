Partial Class C3DCALC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(C3DCALC))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ArquivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportarPlanilhaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.NumerarARedeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.MN_OPCOES = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.SalvarDwgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColunasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EscolherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.VerTodasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DesmarcarTodasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.SalvarEstadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EscolherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BOX_EXAGERO = New System.Windows.Forms.ToolStripTextBox
        Me.ParâmetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalvarParametrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.RelerParâmetrosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DrenagemToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LerEquaçõesDeChuvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EscolherEquaçãoDeChuvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditarCoeficienteDeRetardoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EsconderIníciosDeTrechoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MostrarTudoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EsgotoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CalcularPopulaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AjudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AjudaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.RESETAR_C = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetarCoefCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RESETA_TC = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetarTCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.INVERSAO = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MostarInversõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.EliminarInversõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MOSTRA_VELOC = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MostrarMaiorQueVmáxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MostrarMenorQueVmínToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RESET_OFFSET = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResetarOffsetTubotampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DEFINIR_COMO = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DefinirTodosComoEsteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.catalog_parh = New System.Windows.Forms.ToolStripStatusLabel
        Me.catalog_path = New System.Windows.Forms.ToolStripStatusLabel
        Me.CB_PARTLIST = New System.Windows.Forms.ToolStripStatusLabel
        Me.ul = New System.Windows.Forms.ToolStripStatusLabel
        Me.rl = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.OP_AUTOCORRIGE = New System.Windows.Forms.ToolStripStatusLabel
        Me.OP_AUTODN = New System.Windows.Forms.ToolStripStatusLabel
        Me.OP_GERATRIZ = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.BT_RESUMO = New System.Windows.Forms.Button
        Me.BTSUBSTTB = New System.Windows.Forms.Button
        Me.BTSUBSTPV = New System.Windows.Forms.Button
        Me.BT_NUMERA = New System.Windows.Forms.Button
        Me.BOTAO_REFAZER = New System.Windows.Forms.Button
        Me.BOTAO_DESFAZER = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.slider_cfj = New System.Windows.Forms.HScrollBar
        Me.slider_cfm = New System.Windows.Forms.HScrollBar
        Me.botao_aplica = New System.Windows.Forms.Button
        Me.botao_recarregar = New System.Windows.Forms.Button
        Me.botao_minimiza = New System.Windows.Forms.Button
        Me.botao_zoommenos = New System.Windows.Forms.Button
        Me.botao_zoomais = New System.Windows.Forms.Button
        Me.botao_zoom = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DCTM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCTJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DEXT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCOEF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DEXTFIC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DSEXT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DSEXTFIC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTRR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DNMAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTCBL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DAREA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCXA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DSCXA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DQESC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCOEFR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DSAREAREAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DQCAP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVSP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVREAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DQI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DQF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCINI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DSCINI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DDN = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DLF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DLI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DINCTB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVF = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCFM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DCD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DPRFM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DPRFJ = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DTP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DDEG = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DOFFSET = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DVALA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DESCMEC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DESCMAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DATERMEC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DATERMAN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DPMSURF = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DTRSURF = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.VARIAVEL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.VALOR = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UNIDADE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.LINHA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PRIORIDADE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MENSAGEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1.SuspendLayout()
        Me.RESETAR_C.SuspendLayout()
        Me.RESETA_TC.SuspendLayout()
        Me.INVERSAO.SuspendLayout()
        Me.MOSTRA_VELOC.SuspendLayout()
        Me.RESET_OFFSET.SuspendLayout()
        Me.DEFINIR_COMO.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArquivoToolStripMenuItem, Me.ColunasToolStripMenuItem, Me.PreviewToolStripMenuItem, Me.ParâmetrosToolStripMenuItem, Me.DrenagemToolStripMenuItem1, Me.EsgotoToolStripMenuItem1, Me.AjudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(801, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArquivoToolStripMenuItem
        '
        Me.ArquivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarPlanilhaToolStripMenuItem, Me.ToolStripSeparator5, Me.NumerarARedeToolStripMenuItem1, Me.ToolStripSeparator8, Me.MN_OPCOES, Me.ToolStripSeparator6, Me.SalvarDwgToolStripMenuItem})
        Me.ArquivoToolStripMenuItem.Name = "ArquivoToolStripMenuItem"
        Me.ArquivoToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.ArquivoToolStripMenuItem.Text = "Arquivo"
        '
        'ExportarPlanilhaToolStripMenuItem
        '
        Me.ExportarPlanilhaToolStripMenuItem.Name = "ExportarPlanilhaToolStripMenuItem"
        Me.ExportarPlanilhaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ExportarPlanilhaToolStripMenuItem.Text = "Exportar Planilha"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(159, 6)
        '
        'NumerarARedeToolStripMenuItem1
        '
        Me.NumerarARedeToolStripMenuItem1.Name = "NumerarARedeToolStripMenuItem1"
        Me.NumerarARedeToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.NumerarARedeToolStripMenuItem1.Text = "Numerar a rede"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(159, 6)
        '
        'MN_OPCOES
        '
        Me.MN_OPCOES.Name = "MN_OPCOES"
        Me.MN_OPCOES.Size = New System.Drawing.Size(162, 22)
        Me.MN_OPCOES.Text = "Opções"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(159, 6)
        '
        'SalvarDwgToolStripMenuItem
        '
        Me.SalvarDwgToolStripMenuItem.Name = "SalvarDwgToolStripMenuItem"
        Me.SalvarDwgToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SalvarDwgToolStripMenuItem.Text = "Salvar dwg"
        '
        'ColunasToolStripMenuItem
        '
        Me.ColunasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EscolherToolStripMenuItem1, Me.ToolStripSeparator4, Me.VerTodasToolStripMenuItem, Me.DesmarcarTodasToolStripMenuItem, Me.ToolStripSeparator3, Me.SalvarEstadoToolStripMenuItem})
        Me.ColunasToolStripMenuItem.Name = "ColunasToolStripMenuItem"
        Me.ColunasToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ColunasToolStripMenuItem.Text = "Colunas"
        '
        'EscolherToolStripMenuItem1
        '
        Me.EscolherToolStripMenuItem1.Name = "EscolherToolStripMenuItem1"
        Me.EscolherToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.EscolherToolStripMenuItem1.Text = "Escolher"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(159, 6)
        '
        'VerTodasToolStripMenuItem
        '
        Me.VerTodasToolStripMenuItem.Name = "VerTodasToolStripMenuItem"
        Me.VerTodasToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.VerTodasToolStripMenuItem.Text = "Marcar todas"
        '
        'DesmarcarTodasToolStripMenuItem
        '
        Me.DesmarcarTodasToolStripMenuItem.Name = "DesmarcarTodasToolStripMenuItem"
        Me.DesmarcarTodasToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DesmarcarTodasToolStripMenuItem.Text = "Desmarcar todas"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(159, 6)
        '
        'SalvarEstadoToolStripMenuItem
        '
        Me.SalvarEstadoToolStripMenuItem.Name = "SalvarEstadoToolStripMenuItem"
        Me.SalvarEstadoToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SalvarEstadoToolStripMenuItem.Text = "Salvar estado"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EscolherToolStripMenuItem, Me.BOX_EXAGERO})
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'EscolherToolStripMenuItem
        '
        Me.EscolherToolStripMenuItem.Name = "EscolherToolStripMenuItem"
        Me.EscolherToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.EscolherToolStripMenuItem.Text = "Escolher Cores"
        '
        'BOX_EXAGERO
        '
        Me.BOX_EXAGERO.Name = "BOX_EXAGERO"
        Me.BOX_EXAGERO.Size = New System.Drawing.Size(100, 23)
        '
        'ParâmetrosToolStripMenuItem
        '
        Me.ParâmetrosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalvarParametrosToolStripMenuItem, Me.ToolStripSeparator2, Me.RelerParâmetrosToolStripMenuItem1})
        Me.ParâmetrosToolStripMenuItem.Name = "ParâmetrosToolStripMenuItem"
        Me.ParâmetrosToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.ParâmetrosToolStripMenuItem.Text = "Parâmetros"
        '
        'SalvarParametrosToolStripMenuItem
        '
        Me.SalvarParametrosToolStripMenuItem.Name = "SalvarParametrosToolStripMenuItem"
        Me.SalvarParametrosToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SalvarParametrosToolStripMenuItem.Text = "Salvar parâmetros"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(165, 6)
        '
        'RelerParâmetrosToolStripMenuItem1
        '
        Me.RelerParâmetrosToolStripMenuItem1.Name = "RelerParâmetrosToolStripMenuItem1"
        Me.RelerParâmetrosToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.RelerParâmetrosToolStripMenuItem1.Text = "Reler parâmetros"
        '
        'DrenagemToolStripMenuItem1
        '
        Me.DrenagemToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LerEquaçõesDeChuvaToolStripMenuItem, Me.EscolherEquaçãoDeChuvaToolStripMenuItem, Me.EditarCoeficienteDeRetardoToolStripMenuItem, Me.EsconderIníciosDeTrechoToolStripMenuItem, Me.MostrarTudoToolStripMenuItem})
        Me.DrenagemToolStripMenuItem1.Name = "DrenagemToolStripMenuItem1"
        Me.DrenagemToolStripMenuItem1.Size = New System.Drawing.Size(74, 20)
        Me.DrenagemToolStripMenuItem1.Text = "Drenagem"
        '
        'LerEquaçõesDeChuvaToolStripMenuItem
        '
        Me.LerEquaçõesDeChuvaToolStripMenuItem.Name = "LerEquaçõesDeChuvaToolStripMenuItem"
        Me.LerEquaçõesDeChuvaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.LerEquaçõesDeChuvaToolStripMenuItem.Text = "Ler equações de chuva"
        '
        'EscolherEquaçãoDeChuvaToolStripMenuItem
        '
        Me.EscolherEquaçãoDeChuvaToolStripMenuItem.Name = "EscolherEquaçãoDeChuvaToolStripMenuItem"
        Me.EscolherEquaçãoDeChuvaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.EscolherEquaçãoDeChuvaToolStripMenuItem.Text = "Escolher equação"
        '
        'EditarCoeficienteDeRetardoToolStripMenuItem
        '
        Me.EditarCoeficienteDeRetardoToolStripMenuItem.Name = "EditarCoeficienteDeRetardoToolStripMenuItem"
        Me.EditarCoeficienteDeRetardoToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.EditarCoeficienteDeRetardoToolStripMenuItem.Text = "Editar coeficiente de retardo"
        '
        'EsconderIníciosDeTrechoToolStripMenuItem
        '
        Me.EsconderIníciosDeTrechoToolStripMenuItem.Name = "EsconderIníciosDeTrechoToolStripMenuItem"
        Me.EsconderIníciosDeTrechoToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.EsconderIníciosDeTrechoToolStripMenuItem.Text = "Esconder inícios de trecho"
        '
        'MostrarTudoToolStripMenuItem
        '
        Me.MostrarTudoToolStripMenuItem.Name = "MostrarTudoToolStripMenuItem"
        Me.MostrarTudoToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.MostrarTudoToolStripMenuItem.Text = "Mostrar Tudo"
        '
        'EsgotoToolStripMenuItem1
        '
        Me.EsgotoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalcularPopulaçãoToolStripMenuItem})
        Me.EsgotoToolStripMenuItem1.Name = "EsgotoToolStripMenuItem1"
        Me.EsgotoToolStripMenuItem1.Size = New System.Drawing.Size(55, 20)
        Me.EsgotoToolStripMenuItem1.Text = "Esgoto"
        '
        'CalcularPopulaçãoToolStripMenuItem
        '
        Me.CalcularPopulaçãoToolStripMenuItem.Name = "CalcularPopulaçãoToolStripMenuItem"
        Me.CalcularPopulaçãoToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CalcularPopulaçãoToolStripMenuItem.Text = "Calcular população"
        '
        'AjudaToolStripMenuItem
        '
        Me.AjudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjudaToolStripMenuItem1, Me.DToolStripMenuItem, Me.SobreToolStripMenuItem})
        Me.AjudaToolStripMenuItem.Name = "AjudaToolStripMenuItem"
        Me.AjudaToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.AjudaToolStripMenuItem.Text = "Ajuda"
        '
        'AjudaToolStripMenuItem1
        '
        Me.AjudaToolStripMenuItem1.Name = "AjudaToolStripMenuItem1"
        Me.AjudaToolStripMenuItem1.Size = New System.Drawing.Size(105, 22)
        Me.AjudaToolStripMenuItem1.Text = "Ajuda"
        '
        'DToolStripMenuItem
        '
        Me.DToolStripMenuItem.Name = "DToolStripMenuItem"
        Me.DToolStripMenuItem.Size = New System.Drawing.Size(102, 6)
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        Me.SobreToolStripMenuItem.Size = New System.Drawing.Size(105, 22)
        Me.SobreToolStripMenuItem.Text = "Sobre"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 23)
        '
        'RESETAR_C
        '
        Me.RESETAR_C.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetarCoefCToolStripMenuItem})
        Me.RESETAR_C.Name = "RESETAR_C"
        Me.RESETAR_C.Size = New System.Drawing.Size(155, 26)
        '
        'ResetarCoefCToolStripMenuItem
        '
        Me.ResetarCoefCToolStripMenuItem.Name = "ResetarCoefCToolStripMenuItem"
        Me.ResetarCoefCToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ResetarCoefCToolStripMenuItem.Text = "Resetar Coef C."
        '
        'RESETA_TC
        '
        Me.RESETA_TC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetarTCToolStripMenuItem, Me.ToolStripSeparator7, Me.CalcularToolStripMenuItem1})
        Me.RESETA_TC.Name = "RESETA_TC"
        Me.RESETA_TC.Size = New System.Drawing.Size(131, 54)
        '
        'ResetarTCToolStripMenuItem
        '
        Me.ResetarTCToolStripMenuItem.Name = "ResetarTCToolStripMenuItem"
        Me.ResetarTCToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ResetarTCToolStripMenuItem.Text = "Resetar TC"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(127, 6)
        '
        'CalcularToolStripMenuItem1
        '
        Me.CalcularToolStripMenuItem1.Name = "CalcularToolStripMenuItem1"
        Me.CalcularToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.CalcularToolStripMenuItem1.Text = "Calcular"
        '
        'INVERSAO
        '
        Me.INVERSAO.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostarInversõesToolStripMenuItem, Me.ToolStripSeparator9, Me.EliminarInversõesToolStripMenuItem})
        Me.INVERSAO.Name = "INVERSAO"
        Me.INVERSAO.Size = New System.Drawing.Size(170, 54)
        '
        'MostarInversõesToolStripMenuItem
        '
        Me.MostarInversõesToolStripMenuItem.Name = "MostarInversõesToolStripMenuItem"
        Me.MostarInversõesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.MostarInversõesToolStripMenuItem.Text = "Mostar Inversões"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(166, 6)
        '
        'EliminarInversõesToolStripMenuItem
        '
        Me.EliminarInversõesToolStripMenuItem.Name = "EliminarInversõesToolStripMenuItem"
        Me.EliminarInversõesToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.EliminarInversõesToolStripMenuItem.Text = "Eliminar Inversões"
        '
        'MOSTRA_VELOC
        '
        Me.MOSTRA_VELOC.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarMaiorQueVmáxToolStripMenuItem, Me.MostrarMenorQueVmínToolStripMenuItem})
        Me.MOSTRA_VELOC.Name = "MOSTRA_VELOC"
        Me.MOSTRA_VELOC.Size = New System.Drawing.Size(208, 48)
        '
        'MostrarMaiorQueVmáxToolStripMenuItem
        '
        Me.MostrarMaiorQueVmáxToolStripMenuItem.Name = "MostrarMaiorQueVmáxToolStripMenuItem"
        Me.MostrarMaiorQueVmáxToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.MostrarMaiorQueVmáxToolStripMenuItem.Text = "Mostrar maior que Vmáx"
        '
        'MostrarMenorQueVmínToolStripMenuItem
        '
        Me.MostrarMenorQueVmínToolStripMenuItem.Name = "MostrarMenorQueVmínToolStripMenuItem"
        Me.MostrarMenorQueVmínToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.MostrarMenorQueVmínToolStripMenuItem.Text = "Mostrar Menor que Vmín"
        '
        'RESET_OFFSET
        '
        Me.RESET_OFFSET.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetarOffsetTubotampaToolStripMenuItem})
        Me.RESET_OFFSET.Name = "RESET_OFFSET"
        Me.RESET_OFFSET.Size = New System.Drawing.Size(215, 26)
        '
        'ResetarOffsetTubotampaToolStripMenuItem
        '
        Me.ResetarOffsetTubotampaToolStripMenuItem.Name = "ResetarOffsetTubotampaToolStripMenuItem"
        Me.ResetarOffsetTubotampaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ResetarOffsetTubotampaToolStripMenuItem.Text = "Resetar Offset tubo/tampa"
        '
        'DEFINIR_COMO
        '
        Me.DEFINIR_COMO.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefinirTodosComoEsteToolStripMenuItem})
        Me.DEFINIR_COMO.Name = "DEFINIR_SURFACE"
        Me.DEFINIR_COMO.Size = New System.Drawing.Size(248, 48)
        '
        'DefinirTodosComoEsteToolStripMenuItem
        '
        Me.DefinirTodosComoEsteToolStripMenuItem.Name = "DefinirTodosComoEsteToolStripMenuItem"
        Me.DefinirTodosComoEsteToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.DefinirTodosComoEsteToolStripMenuItem.Text = "Definir todas as linhas como esta"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.catalog_parh, Me.catalog_path, Me.CB_PARTLIST, Me.ul, Me.rl, Me.ToolStripStatusLabel1, Me.OP_AUTOCORRIGE, Me.OP_AUTODN, Me.OP_GERATRIZ})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 521)
        Me.StatusStrip1.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(801, 23)
        Me.StatusStrip1.TabIndex = 86
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(152, 17)
        '
        'catalog_parh
        '
        Me.catalog_parh.Name = "catalog_parh"
        Me.catalog_parh.Size = New System.Drawing.Size(0, 18)
        '
        'catalog_path
        '
        Me.catalog_path.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.catalog_path.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.catalog_path.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.catalog_path.Name = "catalog_path"
        Me.catalog_path.Size = New System.Drawing.Size(52, 19)
        Me.catalog_path.Text = "Catalog"
        '
        'CB_PARTLIST
        '
        Me.CB_PARTLIST.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CB_PARTLIST.Image = CType(resources.GetObject("CB_PARTLIST.Image"), System.Drawing.Image)
        Me.CB_PARTLIST.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CB_PARTLIST.Name = "CB_PARTLIST"
        Me.CB_PARTLIST.Size = New System.Drawing.Size(46, 18)
        Me.CB_PARTLIST.Text = "PartList"
        '
        'ul
        '
        Me.ul.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ul.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ul.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.ul.Name = "ul"
        Me.ul.Size = New System.Drawing.Size(21, 19)
        Me.ul.Text = "ul"
        '
        'rl
        '
        Me.rl.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.rl.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.rl.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.rl.Name = "rl"
        Me.rl.Size = New System.Drawing.Size(18, 19)
        Me.rl.Text = "rl"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 18)
        '
        'OP_AUTOCORRIGE
        '
        Me.OP_AUTOCORRIGE.AutoToolTip = True
        Me.OP_AUTOCORRIGE.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.OP_AUTOCORRIGE.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.OP_AUTOCORRIGE.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.OP_AUTOCORRIGE.Name = "OP_AUTOCORRIGE"
        Me.OP_AUTOCORRIGE.Size = New System.Drawing.Size(66, 19)
        Me.OP_AUTOCORRIGE.Text = "Decl. Auto"
        '
        'OP_AUTODN
        '
        Me.OP_AUTODN.AutoToolTip = True
        Me.OP_AUTODN.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.OP_AUTODN.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.OP_AUTODN.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.OP_AUTODN.Name = "OP_AUTODN"
        Me.OP_AUTODN.Size = New System.Drawing.Size(57, 19)
        Me.OP_AUTODN.Text = "DN Auto"
        '
        'OP_GERATRIZ
        '
        Me.OP_GERATRIZ.AutoToolTip = True
        Me.OP_GERATRIZ.BorderSides = CType((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.OP_GERATRIZ.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.OP_GERATRIZ.Margin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.OP_GERATRIZ.Name = "OP_GERATRIZ"
        Me.OP_GERATRIZ.Size = New System.Drawing.Size(80, 19)
        Me.OP_GERATRIZ.Text = "Geratriz Auto"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BT_RESUMO)
        Me.Panel2.Controls.Add(Me.BTSUBSTTB)
        Me.Panel2.Controls.Add(Me.BTSUBSTPV)
        Me.Panel2.Controls.Add(Me.BT_NUMERA)
        Me.Panel2.Controls.Add(Me.BOTAO_REFAZER)
        Me.Panel2.Controls.Add(Me.BOTAO_DESFAZER)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.slider_cfj)
        Me.Panel2.Controls.Add(Me.slider_cfm)
        Me.Panel2.Controls.Add(Me.botao_aplica)
        Me.Panel2.Controls.Add(Me.botao_recarregar)
        Me.Panel2.Controls.Add(Me.botao_minimiza)
        Me.Panel2.Controls.Add(Me.botao_zoommenos)
        Me.Panel2.Controls.Add(Me.botao_zoomais)
        Me.Panel2.Controls.Add(Me.botao_zoom)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(801, 72)
        Me.Panel2.TabIndex = 89
        '
        'BT_RESUMO
        '
        Me.BT_RESUMO.Image = My.Resources.Resources.RESUMO
        Me.BT_RESUMO.Location = New System.Drawing.Point(547, 7)
        Me.BT_RESUMO.Name = "BT_RESUMO"
        Me.BT_RESUMO.Size = New System.Drawing.Size(29, 29)
        Me.BT_RESUMO.TabIndex = 76
        Me.BT_RESUMO.UseVisualStyleBackColor = True
        '
        'BTSUBSTTB
        '
        Me.BTSUBSTTB.Image = My.Resources.Resources.SUBSTTB
        Me.BTSUBSTTB.Location = New System.Drawing.Point(439, 7)
        Me.BTSUBSTTB.Name = "BTSUBSTTB"
        Me.BTSUBSTTB.Size = New System.Drawing.Size(29, 29)
        Me.BTSUBSTTB.TabIndex = 75
        Me.BTSUBSTTB.UseVisualStyleBackColor = True
        '
        'BTSUBSTPV
        '
        Me.BTSUBSTPV.Image = My.Resources.Resources.SUBSTPV
        Me.BTSUBSTPV.Location = New System.Drawing.Point(404, 7)
        Me.BTSUBSTPV.Name = "BTSUBSTPV"
        Me.BTSUBSTPV.Size = New System.Drawing.Size(29, 29)
        Me.BTSUBSTPV.TabIndex = 74
        Me.BTSUBSTPV.UseVisualStyleBackColor = True
        '
        'BT_NUMERA
        '
        Me.BT_NUMERA.Image = My.Resources.Resources.C3DNUM
        Me.BT_NUMERA.Location = New System.Drawing.Point(369, 7)
        Me.BT_NUMERA.Name = "BT_NUMERA"
        Me.BT_NUMERA.Size = New System.Drawing.Size(29, 29)
        Me.BT_NUMERA.TabIndex = 73
        Me.BT_NUMERA.UseVisualStyleBackColor = True
        '
        'BOTAO_REFAZER
        '
        Me.BOTAO_REFAZER.Image = My.Resources.Resources.refazer
        Me.BOTAO_REFAZER.Location = New System.Drawing.Point(289, 7)
        Me.BOTAO_REFAZER.Name = "BOTAO_REFAZER"
        Me.BOTAO_REFAZER.Size = New System.Drawing.Size(29, 29)
        Me.BOTAO_REFAZER.TabIndex = 70
        Me.BOTAO_REFAZER.UseVisualStyleBackColor = True
        '
        'BOTAO_DESFAZER
        '
        Me.BOTAO_DESFAZER.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BOTAO_DESFAZER.Image = My.Resources.Resources.desfazer
        Me.BOTAO_DESFAZER.Location = New System.Drawing.Point(252, 7)
        Me.BOTAO_DESFAZER.Name = "BOTAO_DESFAZER"
        Me.BOTAO_DESFAZER.Size = New System.Drawing.Size(29, 29)
        Me.BOTAO_DESFAZER.TabIndex = 69
        Me.BOTAO_DESFAZER.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(307, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Prof. Jusante"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "Prof. Montante"
        '
        'slider_cfj
        '
        Me.slider_cfj.Location = New System.Drawing.Point(387, 46)
        Me.slider_cfj.Maximum = 500
        Me.slider_cfj.Minimum = 50
        Me.slider_cfj.Name = "slider_cfj"
        Me.slider_cfj.Size = New System.Drawing.Size(189, 20)
        Me.slider_cfj.TabIndex = 66
        Me.slider_cfj.Value = 50
        '
        'slider_cfm
        '
        Me.slider_cfm.Location = New System.Drawing.Point(92, 46)
        Me.slider_cfm.Maximum = 500
        Me.slider_cfm.Minimum = 50
        Me.slider_cfm.Name = "slider_cfm"
        Me.slider_cfm.Size = New System.Drawing.Size(189, 20)
        Me.slider_cfm.TabIndex = 65
        Me.slider_cfm.Value = 50
        '
        'botao_aplica
        '
        Me.botao_aplica.Image = My.Resources.Resources.aplicar
        Me.botao_aplica.Location = New System.Drawing.Point(489, 7)
        Me.botao_aplica.Name = "botao_aplica"
        Me.botao_aplica.Size = New System.Drawing.Size(29, 29)
        Me.botao_aplica.TabIndex = 10
        Me.botao_aplica.UseVisualStyleBackColor = True
        '
        'botao_recarregar
        '
        Me.botao_recarregar.Image = My.Resources.Resources.recarga
        Me.botao_recarregar.Location = New System.Drawing.Point(162, 7)
        Me.botao_recarregar.Name = "botao_recarregar"
        Me.botao_recarregar.Size = New System.Drawing.Size(29, 29)
        Me.botao_recarregar.TabIndex = 8
        Me.botao_recarregar.UseVisualStyleBackColor = True
        '
        'botao_minimiza
        '
        Me.botao_minimiza.Image = My.Resources.Resources.minimizar
        Me.botao_minimiza.Location = New System.Drawing.Point(127, 7)
        Me.botao_minimiza.Name = "botao_minimiza"
        Me.botao_minimiza.Size = New System.Drawing.Size(29, 29)
        Me.botao_minimiza.TabIndex = 6
        Me.botao_minimiza.UseVisualStyleBackColor = True
        '
        'botao_zoommenos
        '
        Me.botao_zoommenos.Image = My.Resources.Resources.zoommeno
        Me.botao_zoommenos.Location = New System.Drawing.Point(73, 7)
        Me.botao_zoommenos.Name = "botao_zoommenos"
        Me.botao_zoommenos.Size = New System.Drawing.Size(29, 29)
        Me.botao_zoommenos.TabIndex = 5
        Me.botao_zoommenos.UseVisualStyleBackColor = True
        '
        'botao_zoomais
        '
        Me.botao_zoomais.Image = My.Resources.Resources.zoommais
        Me.botao_zoomais.Location = New System.Drawing.Point(38, 7)
        Me.botao_zoomais.Name = "botao_zoomais"
        Me.botao_zoomais.Size = New System.Drawing.Size(29, 29)
        Me.botao_zoomais.TabIndex = 4
        Me.botao_zoomais.UseVisualStyleBackColor = True
        '
        'botao_zoom
        '
        Me.botao_zoom.AccessibleDescription = ""
        Me.botao_zoom.Image = My.Resources.Resources.zoom
        Me.botao_zoom.Location = New System.Drawing.Point(3, 7)
        Me.botao_zoom.Name = "botao_zoom"
        Me.botao_zoom.Size = New System.Drawing.Size(29, 29)
        Me.botao_zoom.TabIndex = 2
        Me.botao_zoom.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.CausesValidation = False
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeight = 40
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DCTM, Me.DCTJ, Me.DEXT, Me.DCOEF, Me.DEXTFIC, Me.DSEXT, Me.DSEXTFIC, Me.DTRR, Me.DC, Me.DNMAN, Me.DTCBL, Me.DAREA, Me.DCXA, Me.DSCXA, Me.DQESC, Me.DCOEFR, Me.DSAREAREAL, Me.DQCAP, Me.DVSP, Me.DVREAL, Me.DI, Me.DQI, Me.DQF, Me.DCINI, Me.DSCINI, Me.DDN, Me.DLF, Me.DLI, Me.DINCTB, Me.DVI, Me.DTT, Me.DVF, Me.DVC, Me.DCFM, Me.DCD, Me.DPRFM, Me.DTR, Me.DPRFJ, Me.DTM, Me.DTP, Me.DDEG, Me.DOFFSET, Me.DVALA, Me.DESCMEC, Me.DESCMAN, Me.DATERMEC, Me.DATERMAN, Me.DPMSURF, Me.DTRSURF})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.Size = New System.Drawing.Size(801, 281)
        Me.DataGridView1.TabIndex = 2
        '
        'DCTM
        '
        DataGridViewCellStyle5.Format = "N3"
        Me.DCTM.DefaultCellStyle = DataGridViewCellStyle5
        Me.DCTM.HeaderText = "CtM (m)"
        Me.DCTM.ToolTipText = "Cota do terreno a montante"
        Me.DCTM.Name = "DCTM"
        Me.DCTM.ReadOnly = True
        Me.DCTM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCTM.Width = 32
        '
        'DCTJ
        '
        DataGridViewCellStyle6.Format = "N3"
        Me.DCTJ.DefaultCellStyle = DataGridViewCellStyle6
        Me.DCTJ.HeaderText = "CtJ (m)"
        Me.DCTJ.ToolTipText = "Cota do terreno a jusante"
        Me.DCTJ.Name = "DCTJ"
        Me.DCTJ.ReadOnly = True
        Me.DCTJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCTJ.Width = 28
        '
        'DEXT
        '
        DataGridViewCellStyle7.Format = "N2"
        Me.DEXT.DefaultCellStyle = DataGridViewCellStyle7
        Me.DEXT.HeaderText = "Ext (m)"
        Me.DEXT.ToolTipText = "Extensão do trecho"
        Me.DEXT.Name = "DEXT"
        Me.DEXT.ReadOnly = True
        Me.DEXT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DEXT.Width = 28
        '
        'DCOEF
        '
        Me.DCOEF.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle8.Format = "N2"
        Me.DCOEF.DefaultCellStyle = DataGridViewCellStyle8
        Me.DCOEF.HeaderText = "Coef. Ext"
        Me.DCOEF.ToolTipText = "Coeficiente da extensão fictícia"
        Me.DCOEF.Name = "DCOEF"
        Me.DCOEF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCOEF.Width = 51
        '
        'DEXTFIC
        '
        DataGridViewCellStyle9.Format = "N2"
        Me.DEXTFIC.DefaultCellStyle = DataGridViewCellStyle9
        Me.DEXTFIC.HeaderText = "Ext. Fic. (m)"
        Me.DEXTFIC.ToolTipText = "Extensão fictícia do trecho"
        Me.DEXTFIC.Name = "DEXTFIC"
        Me.DEXTFIC.ReadOnly = True
        Me.DEXTFIC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DEXTFIC.Width = 49
        '
        'DSEXT
        '
        DataGridViewCellStyle10.Format = "N2"
        Me.DSEXT.DefaultCellStyle = DataGridViewCellStyle10
        Me.DSEXT.HeaderText = "S (Ext Real)"
        Me.DSEXT.ToolTipText = "Soma das extensões a montante"
        Me.DSEXT.Name = "DSEXT"
        Me.DSEXT.ReadOnly = True
        Me.DSEXT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DSEXT.Width = 62
        '
        'DSEXTFIC
        '
        DataGridViewCellStyle11.Format = "N2"
        Me.DSEXTFIC.DefaultCellStyle = DataGridViewCellStyle11
        Me.DSEXTFIC.HeaderText = "S Ext. Fic."
        Me.DSEXTFIC.ToolTipText = "Soma das extensões fictícias a montante"
        Me.DSEXTFIC.Name = "DSEXTFIC"
        Me.DSEXTFIC.ReadOnly = True
        Me.DSEXTFIC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DSEXTFIC.Width = 55
        '
        'DTRR
        '
        DataGridViewCellStyle12.Format = "N4"
        Me.DTRR.DefaultCellStyle = DataGridViewCellStyle12
        Me.DTRR.HeaderText = "Trr (m/m)"
        Me.DTRR.ToolTipText = "Declividade do terreno"
        Me.DTRR.Name = "DTRR"
        Me.DTRR.ReadOnly = True
        Me.DTRR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTRR.Width = 51
        '
        'DC
        '
        Me.DC.ContextMenuStrip = Me.RESETAR_C
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle13.Format = "N2"
        Me.DC.DefaultCellStyle = DataGridViewCellStyle13
        Me.DC.HeaderText = "Coef. C"
        Me.DC.ToolTipText = "Coeficiente de escoamento superficial"
        Me.DC.Name = "DC"
        Me.DC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DC.Width = 43
        '
        'DNMAN
        '
        DataGridViewCellStyle14.Format = "N3"
        Me.DNMAN.DefaultCellStyle = DataGridViewCellStyle14
        Me.DNMAN.HeaderText = "n Man."
        Me.DNMAN.ToolTipText = "Coeficiente de Manning"
        Me.DNMAN.Name = "DNMAN"
        Me.DNMAN.ReadOnly = True
        Me.DNMAN.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DNMAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DNMAN.Width = 42
        '
        'DTCBL
        '
        Me.DTCBL.ContextMenuStrip = Me.RESETA_TC
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle15.Format = "N1"
        Me.DTCBL.DefaultCellStyle = DataGridViewCellStyle15
        Me.DTCBL.HeaderText = "tc' (min)"
        Me.DTCBL.ToolTipText = "Tempo de concentração inicial da área"
        Me.DTCBL.Name = "DTCBL"
        Me.DTCBL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTCBL.Width = 44
        '
        'DAREA
        '
        DataGridViewCellStyle16.Format = "N0"
        Me.DAREA.DefaultCellStyle = DataGridViewCellStyle16
        Me.DAREA.HeaderText = "A (m²)"
        Me.DAREA.ToolTipText = "Área de contribuição"
        Me.DAREA.Name = "DAREA"
        Me.DAREA.ReadOnly = True
        Me.DAREA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DAREA.Width = 36
        '
        'DCXA
        '
        DataGridViewCellStyle17.Format = "N0"
        Me.DCXA.DefaultCellStyle = DataGridViewCellStyle17
        Me.DCXA.HeaderText = "CxA (m²)"
        Me.DCXA.ToolTipText = "Coeficiente C vezes a área"
        Me.DCXA.Name = "DCXA"
        Me.DCXA.ReadOnly = True
        Me.DCXA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCXA.Width = 32
        '
        'DSCXA
        '
        DataGridViewCellStyle18.Format = "N0"
        Me.DSCXA.DefaultCellStyle = DataGridViewCellStyle18
        Me.DSCXA.HeaderText = "S (CxA)"
        Me.DSCXA.ToolTipText = "Soma de C x A a montante"
        Me.DSCXA.Name = "DSCXA"
        Me.DSCXA.ReadOnly = True
        Me.DSCXA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DSCXA.Width = 43
        '
        'DQESC
        '
        DataGridViewCellStyle19.Format = "N3"
        Me.DQESC.DefaultCellStyle = DataGridViewCellStyle19
        Me.DQESC.HeaderText = "Q esc (m³/s)"
        Me.DQESC.ToolTipText = "Vazão de escoamento"
        Me.DQESC.Name = "DQESC"
        Me.DQESC.ReadOnly = True
        Me.DQESC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DQESC.Width = 64
        '
        'DCOEFR
        '
        DataGridViewCellStyle20.Format = "N3"
        Me.DCOEFR.DefaultCellStyle = DataGridViewCellStyle20
        Me.DCOEFR.HeaderText = "n (C. Ret.)"
        Me.DCOEFR.ToolTipText = "Coeficiente de retardo"
        Me.DCOEFR.Name = "DCOEFR"
        Me.DCOEFR.ReadOnly = True
        Me.DCOEFR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCOEFR.Width = 55
        '
        'DSAREAREAL
        '
        DataGridViewCellStyle21.Format = "N0"
        Me.DSAREAREAL.DefaultCellStyle = DataGridViewCellStyle21
        Me.DSAREAREAL.HeaderText = "S (A. Real)"
        Me.DSAREAREAL.ToolTipText = "Soma das áreas a montante"
        Me.DSAREAREAL.Name = "DSAREAREAL"
        Me.DSAREAREAL.ReadOnly = True
        Me.DSAREAREAL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DSAREAREAL.Width = 58
        '
        'DQCAP
        '
        DataGridViewCellStyle22.Format = "N3"
        Me.DQCAP.DefaultCellStyle = DataGridViewCellStyle22
        Me.DQCAP.HeaderText = "Q cap (m³/s)"
        Me.DQCAP.ToolTipText = "Vazão de capacidade do tubo"
        Me.DQCAP.Name = "DQCAP"
        Me.DQCAP.ReadOnly = True
        Me.DQCAP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DQCAP.Width = 65
        '
        'DVSP
        '
        Me.DVSP.ContextMenuStrip = Me.MOSTRA_VELOC
        DataGridViewCellStyle23.Format = "N2"
        Me.DVSP.DefaultCellStyle = DataGridViewCellStyle23
        Me.DVSP.HeaderText = "Vel Sp. (m/s)"
        Me.DVSP.ToolTipText = "Velocidade a seção plena"
        Me.DVSP.Name = "DVSP"
        Me.DVSP.ReadOnly = True
        Me.DVSP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVSP.Width = 67
        '
        'DVREAL
        '
        Me.DVREAL.ContextMenuStrip = Me.MOSTRA_VELOC
        DataGridViewCellStyle24.Format = "N2"
        Me.DVREAL.DefaultCellStyle = DataGridViewCellStyle24
        Me.DVREAL.HeaderText = "V Real (m/s)"
        Me.DVREAL.ToolTipText = "Velocidade real"
        Me.DVREAL.Name = "DVREAL"
        Me.DVREAL.ReadOnly = True
        Me.DVREAL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVREAL.Width = 65
        '
        'DI
        '
        DataGridViewCellStyle25.Format = "N1"
        Me.DI.DefaultCellStyle = DataGridViewCellStyle25
        Me.DI.HeaderText = "i (mm/h)"
        Me.DI.Name = "DI"
        Me.DI.ReadOnly = True
        Me.DI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DI.Width = 46
        '
        'DQI
        '
        DataGridViewCellStyle26.Format = "N3"
        Me.DQI.DefaultCellStyle = DataGridViewCellStyle26
        Me.DQI.HeaderText = "QI (L/s)"
        Me.DQI.ToolTipText = "Vazão inicial"
        Me.DQI.Name = "DQI"
        Me.DQI.ReadOnly = True
        Me.DQI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DQI.Width = 44
        '
        'DQF
        '
        DataGridViewCellStyle27.Format = "N3"
        Me.DQF.DefaultCellStyle = DataGridViewCellStyle27
        Me.DQF.HeaderText = "QF (L/s)"
        Me.DQF.ToolTipText = "Vazão final"
        Me.DQF.Name = "DQF"
        Me.DQF.ReadOnly = True
        Me.DQF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DQF.Width = 47
        '
        'DCINI
        '
        Me.DCINI.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle28.Format = "N2"
        Me.DCINI.DefaultCellStyle = DataGridViewCellStyle28
        Me.DCINI.HeaderText = "C Ini (L/s)"
        Me.DCINI.ToolTipText = "Contribuição inicial no PV de montante"
        Me.DCINI.Name = "DCINI"
        Me.DCINI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCINI.Width = 53
        '
        'DSCINI
        '
        DataGridViewCellStyle29.Format = "N3"
        Me.DSCINI.DefaultCellStyle = DataGridViewCellStyle29
        Me.DSCINI.HeaderText = "S C Ini (L/s)"
        Me.DSCINI.ToolTipText = "Soma das contribuições iniciais a montante"
        Me.DSCINI.Name = "DSCINI"
        Me.DSCINI.ReadOnly = True
        Me.DSCINI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DSCINI.Width = 62
        '
        'DDN
        '
        Me.DDN.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle30.NullValue = Nothing
        Me.DDN.DefaultCellStyle = DataGridViewCellStyle30
        Me.DDN.HeaderText = "DN"
        Me.DDN.ToolTipText = "Diâmetro nominal"
        Me.DDN.Name = "DDN"
        Me.DDN.Width = 29
        '
        'DLF
        '
        DataGridViewCellStyle31.Format = "N1"
        Me.DLF.DefaultCellStyle = DataGridViewCellStyle31
        Me.DLF.HeaderText = "Lf (%)"
        Me.DLF.ToolTipText = "Lâmina d'água final"
        Me.DLF.Name = "DLF"
        Me.DLF.ReadOnly = True
        Me.DLF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DLF.Width = 35
        '
        'DLI
        '
        DataGridViewCellStyle32.Format = "N1"
        Me.DLI.DefaultCellStyle = DataGridViewCellStyle32
        Me.DLI.HeaderText = "Li (%)"
        Me.DLI.ToolTipText = "Lâmina d'água inicial"
        Me.DLI.Name = "DLI"
        Me.DLI.ReadOnly = True
        Me.DLI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DLI.Width = 34
        '
        'DINCTB
        '
        Me.DINCTB.ContextMenuStrip = Me.INVERSAO
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle33.Format = "N4"
        Me.DINCTB.DefaultCellStyle = DataGridViewCellStyle33
        Me.DINCTB.HeaderText = "Decl (m/m)"
        Me.DINCTB.ToolTipText = "Declividade do tubo"
        Me.DINCTB.Name = "DINCTB"
        Me.DINCTB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DINCTB.Width = 59
        '
        'DVI
        '
        Me.DVI.ContextMenuStrip = Me.MOSTRA_VELOC
        DataGridViewCellStyle34.Format = "N2"
        Me.DVI.DefaultCellStyle = DataGridViewCellStyle34
        Me.DVI.HeaderText = "VI (m/s)"
        Me.DVI.ToolTipText = "Velocidade inicial"
        Me.DVI.Name = "DVI"
        Me.DVI.ReadOnly = True
        Me.DVI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVI.Width = 45
        '
        'DTT
        '
        DataGridViewCellStyle35.Format = "N2"
        Me.DTT.DefaultCellStyle = DataGridViewCellStyle35
        Me.DTT.HeaderText = "T. Trat (Pa)"
        Me.DTT.ToolTipText = "Tensão trativa"
        Me.DTT.Name = "DTT"
        Me.DTT.ReadOnly = True
        Me.DTT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTT.Width = 60
        '
        'DVF
        '
        Me.DVF.ContextMenuStrip = Me.MOSTRA_VELOC
        DataGridViewCellStyle36.Format = "N2"
        Me.DVF.DefaultCellStyle = DataGridViewCellStyle36
        Me.DVF.HeaderText = "VF (m/s)"
        Me.DVF.ToolTipText = "Velocidade final"
        Me.DVF.Name = "DVF"
        Me.DVF.ReadOnly = True
        Me.DVF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVF.Width = 48
        '
        'DVC
        '
        Me.DVC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle37.Format = "N2"
        Me.DVC.DefaultCellStyle = DataGridViewCellStyle37
        Me.DVC.HeaderText = "Vc (m/s)"
        Me.DVC.ToolTipText = "Velocidade crítica"
        Me.DVC.Name = "DVC"
        Me.DVC.ReadOnly = True
        Me.DVC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVC.Width = 48
        '
        'DCFM
        '
        DataGridViewCellStyle38.Format = "N3"
        Me.DCFM.DefaultCellStyle = DataGridViewCellStyle38
        Me.DCFM.HeaderText = "Cf M (m)"
        Me.DCFM.ToolTipText = "Cota de fundo a montante"
        Me.DCFM.Name = "DCFM"
        Me.DCFM.ReadOnly = True
        Me.DCFM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DCFM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCFM.Width = 47
        '
        'DCD
        '
        DataGridViewCellStyle39.Format = "N3"
        Me.DCD.DefaultCellStyle = DataGridViewCellStyle39
        Me.DCD.HeaderText = "Cf J (m)"
        Me.DCD.ToolTipText = "Cota de fundo a jusante"
        Me.DCD.Name = "DCD"
        Me.DCD.ReadOnly = True
        Me.DCD.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DCD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DCD.Width = 31
        '
        'DPRFM
        '
        Me.DPRFM.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle40.Format = "N2"
        Me.DPRFM.DefaultCellStyle = DataGridViewCellStyle40
        Me.DPRFM.HeaderText = "PrfM (m)"
        Me.DPRFM.ToolTipText = "Profundidade a montante"
        Me.DPRFM.Name = "DPRFM"
        Me.DPRFM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DPRFM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DPRFM.Width = 47
        '
        'DTR
        '
        Me.DTR.HeaderText = "Trecho"
        Me.DTR.ToolTipText = "Pontos do trecho com cobrimento insuficiente ou além da profundidade máxima"
        Me.DTR.Name = "DTR"
        Me.DTR.ReadOnly = True
        Me.DTR.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DTR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTR.Width = 47
        '
        'DPRFJ
        '
        Me.DPRFJ.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle41.Format = "N2"
        Me.DPRFJ.DefaultCellStyle = DataGridViewCellStyle41
        Me.DPRFJ.HeaderText = "Prf J (m)"
        Me.DPRFJ.ToolTipText = "Profundidade a jusante"
        Me.DPRFJ.Name = "DPRFJ"
        Me.DPRFJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DPRFJ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DPRFJ.Width = 46
        '
        'DTM
        '
        DataGridViewCellStyle42.Format = "N2"
        Me.DTM.DefaultCellStyle = DataGridViewCellStyle42
        Me.DTM.HeaderText = "tc (min)"
        Me.DTM.ToolTipText = "Tempo de concentração"
        Me.DTM.Name = "DTM"
        Me.DTM.ReadOnly = True
        Me.DTM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTM.Width = 42
        '
        'DTP
        '
        DataGridViewCellStyle43.Format = "N2"
        Me.DTP.DefaultCellStyle = DataGridViewCellStyle43
        Me.DTP.HeaderText = "TP (min)"
        Me.DTP.ToolTipText = "Tempo de percurso no trecho"
        Me.DTP.Name = "DTP"
        Me.DTP.ReadOnly = True
        Me.DTP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DTP.Width = 47
        '
        'DDEG
        '
        DataGridViewCellStyle44.Format = "N2"
        Me.DDEG.DefaultCellStyle = DataGridViewCellStyle44
        Me.DDEG.HeaderText = "Deg. (m)"
        Me.DDEG.ToolTipText = "Degrau no PV de jusante"
        Me.DDEG.Name = "DDEG"
        Me.DDEG.ReadOnly = True
        Me.DDEG.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DDEG.Width = 48
        '
        'DOFFSET
        '
        Me.DOFFSET.ContextMenuStrip = Me.RESET_OFFSET
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle45.Format = "n2"
        Me.DOFFSET.DefaultCellStyle = DataGridViewCellStyle45
        Me.DOFFSET.HeaderText = "tampa / tubo"
        Me.DOFFSET.ToolTipText = "Distância da tampa ao tubo"
        Me.DOFFSET.Name = "DOFFSET"
        Me.DOFFSET.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DOFFSET.Width = 48
        '
        'DVALA
        '
        DataGridViewCellStyle46.Format = "N2"
        Me.DVALA.DefaultCellStyle = DataGridViewCellStyle46
        Me.DVALA.HeaderText = "Vala (m)"
        Me.DVALA.ToolTipText = "Largura da vala"
        Me.DVALA.Name = "DVALA"
        Me.DVALA.ReadOnly = True
        Me.DVALA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DVALA.Width = 46
        '
        'DESCMEC
        '
        DataGridViewCellStyle47.Format = "N2"
        Me.DESCMEC.DefaultCellStyle = DataGridViewCellStyle47
        Me.DESCMEC.HeaderText = "E. Mec (m³)"
        Me.DESCMEC.ToolTipText = "Escavação mecânica"
        Me.DESCMEC.Name = "DESCMEC"
        Me.DESCMEC.ReadOnly = True
        Me.DESCMEC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DESCMEC.Width = 60
        '
        'DESCMAN
        '
        DataGridViewCellStyle48.Format = "N2"
        Me.DESCMAN.DefaultCellStyle = DataGridViewCellStyle48
        Me.DESCMAN.HeaderText = "E. Man. (m³)"
        Me.DESCMAN.ToolTipText = "Escavação manual"
        Me.DESCMAN.Name = "DESCMAN"
        Me.DESCMAN.ReadOnly = True
        Me.DESCMAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DESCMAN.Width = 63
        '
        'DATERMEC
        '
        DataGridViewCellStyle49.Format = "N2"
        Me.DATERMEC.DefaultCellStyle = DataGridViewCellStyle49
        Me.DATERMEC.HeaderText = "R. Mec. (m³)"
        Me.DATERMEC.ToolTipText = "Aterro mecânico"
        Me.DATERMEC.Name = "DATERMEC"
        Me.DATERMEC.ReadOnly = True
        Me.DATERMEC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DATERMEC.Width = 64
        '
        'DATERMAN
        '
        DataGridViewCellStyle50.Format = "N2"
        Me.DATERMAN.DefaultCellStyle = DataGridViewCellStyle50
        Me.DATERMAN.HeaderText = "R. Man. (m³)"
        Me.DATERMAN.ToolTipText = "Aterro manual"
        Me.DATERMAN.Name = "DATERMAN"
        Me.DATERMAN.ReadOnly = True
        Me.DATERMAN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DATERMAN.Width = 64
        '
        'DPMSURF
        '
        Me.DPMSURF.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.LemonChiffon
        Me.DPMSURF.DefaultCellStyle = DataGridViewCellStyle51
        Me.DPMSURF.HeaderText = "PVM Surface"
        Me.DPMSURF.ToolTipText = "Superfície do PV de montante"
        Me.DPMSURF.Name = "DPMSURF"
        Me.DPMSURF.Width = 69
        '
        'DTRSURF
        '
        Me.DTRSURF.ContextMenuStrip = Me.DEFINIR_COMO
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.LemonChiffon
        Me.DTRSURF.DefaultCellStyle = DataGridViewCellStyle52
        Me.DTRSURF.HeaderText = "TR Surface"
        Me.DTRSURF.ToolTipText = "Superfície do terreno ao longo do trecho"
        Me.DTRSURF.Name = "DTRSURF"
        Me.DTRSURF.Width = 61
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(801, 140)
        Me.SplitContainer2.SplitterDistance = 276
        Me.SplitContainer2.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VARIAVEL, Me.VALOR, Me.UNIDADE})
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidth = 30
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(276, 140)
        Me.DataGridView2.TabIndex = 61
        '
        'VARIAVEL
        '
        Me.VARIAVEL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.VARIAVEL.HeaderText = "Parâmetro"
        Me.VARIAVEL.Name = "VARIAVEL"
        Me.VARIAVEL.ReadOnly = True
        Me.VARIAVEL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VARIAVEL.Width = 61
        '
        'VALOR
        '
        Me.VALOR.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.LemonChiffon
        DataGridViewCellStyle54.Format = "N4"
        Me.VALOR.DefaultCellStyle = DataGridViewCellStyle54
        Me.VALOR.HeaderText = "Valor"
        Me.VALOR.Name = "VALOR"
        Me.VALOR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VALOR.Width = 37
        '
        'UNIDADE
        '
        Me.UNIDADE.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.UNIDADE.HeaderText = "Unidade"
        Me.UNIDADE.Name = "UNIDADE"
        Me.UNIDADE.ReadOnly = True
        Me.UNIDADE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.UNIDADE.Width = 53
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.DataGridView3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer3.Size = New System.Drawing.Size(521, 140)
        Me.SplitContainer3.SplitterDistance = 267
        Me.SplitContainer3.TabIndex = 0
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToOrderColumns = True
        Me.DataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView3.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LINHA, Me.PRIORIDADE, Me.MENSAGEM})
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.MultiSelect = False
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(267, 140)
        Me.DataGridView3.TabIndex = 0
        '
        'LINHA
        '
        Me.LINHA.HeaderText = "Linha"
        Me.LINHA.Name = "LINHA"
        Me.LINHA.ReadOnly = True
        Me.LINHA.Width = 58
        '
        'PRIORIDADE
        '
        Me.PRIORIDADE.HeaderText = "Pr."
        Me.PRIORIDADE.Name = "PRIORIDADE"
        Me.PRIORIDADE.ReadOnly = True
        Me.PRIORIDADE.Width = 45
        '
        'MENSAGEM
        '
        Me.MENSAGEM.HeaderText = "Erro"
        Me.MENSAGEM.Name = "MENSAGEM"
        Me.MENSAGEM.ReadOnly = True
        Me.MENSAGEM.Width = 51
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(250, 140)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.WaitOnLoad = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 96)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.DataGridView1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer4.Size = New System.Drawing.Size(801, 425)
        Me.SplitContainer4.SplitterDistance = 281
        Me.SplitContainer4.TabIndex = 90
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'C3DCALC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 544)
        Me.Controls.Add(Me.SplitContainer4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpKeyword(Me, "help")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "C3DCALC"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.Text = "C3D_DRENAGEM"
        Me.TopMost = True
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.RESETAR_C.ResumeLayout(False)
        Me.RESETA_TC.ResumeLayout(False)
        Me.INVERSAO.ResumeLayout(False)
        Me.MOSTRA_VELOC.ResumeLayout(False)
        Me.RESET_OFFSET.ResumeLayout(False)
        Me.DEFINIR_COMO.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
