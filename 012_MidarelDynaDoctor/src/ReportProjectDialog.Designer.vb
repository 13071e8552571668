Partial Public NotInheritable Class ReportProjectDialog
    Inherits BaseWindow

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim CustomFormatter1 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter2 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter3 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter4 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter5 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter6 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter7 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter8 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter9 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter10 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter11 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter12 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter13 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter14 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter15 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter16 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter17 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter18 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter19 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter20 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter21 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter22 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter23 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter24 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter25 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter26 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter27 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter28 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter29 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter30 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter31 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter32 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter33 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter34 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter35 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter36 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter37 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter38 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter39 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter40 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter41 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter42 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter43 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter44 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter45 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter46 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter47 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter48 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter49 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter50 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter51 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter52 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportProjectDialog))
        Dim ColumnCompare1 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare2 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare3 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare4 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter53 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter54 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter55 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter56 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter57 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare5 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare6 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare7 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter58 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter59 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim ColumnCompare8 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare9 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare10 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare11 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim ColumnCompare12 As VALRIVIA.Framework.UI.Forms.Control.ColumnCompare = New VALRIVIA.Framework.UI.Forms.Control.ColumnCompare()
        Dim CustomFormatter60 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter61 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter62 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter63 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter64 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter65 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter66 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter67 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter68 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Dim CustomFormatter69 As VALRIVIA.Framework.Globalization.Formatter.CustomFormatter = New VALRIVIA.Framework.Globalization.Formatter.CustomFormatter()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.MainTabControl = New VALRIVIA.Framework.UI.Forms.Control.BasicTabControl()
        Me.ProjectTabPage = New System.Windows.Forms.TabPage()
        Me.ProposalMessageLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProposalCheckBox = New VALRIVIA.Framework.UI.Forms.Control.BasicCheckBox()
        Me.ProposalGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.ProposalLineTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProposalLineNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProposalLimitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TestResultGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.CommentLineNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CommentTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.CommentLimitLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TesterAddress2TextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.TesterMailTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.TesterNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.TesterSectionTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.Empty2Label = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterAddressLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterTelephoneLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterMailLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterSectionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterCompanyLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterListLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterListComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.TesterCompanyTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.TesterAddressFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TesterPostCodeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterPostCodeTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.TesterAddress1TextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TesterTelephoneTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.TesterFacsimileLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.TesterFacsimileTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ClientGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ClientAddress2TextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ClientTelephoneTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ClientMailTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ClientPersonTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ClientSectionTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.EmptyLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientAddressLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.CustomerTelephoneLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientMailLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientPersonLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientSectionLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientListLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientListComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.ClientCompanyTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.CustomerAddressFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ClientPostCodeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ClientPostCodeTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.ClientAddress1TextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.FileGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FileNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FileNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.SearchButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.ProjectInformationTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ProjectDateLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProjectCustomerTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectCustomerLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProjectSystemLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProjectNameLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProjectNameTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectSystemTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectDateRangePanel = New VALRIVIA.Framework.UI.Forms.Control.BasicPanel()
        Me.ProjectRangeBetweenLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FinalDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.StartDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.OutdoorTabPage = New System.Windows.Forms.TabPage()
        Me.OutdoorAutofillButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.CalculationButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.RetrieveGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.GraphButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.TemperatureRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.PressureRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.CombinationComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.CombinationLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.OutdoorModelSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.RefrigerantSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorResultSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.OutdoorPlaceSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorTabPage = New System.Windows.Forms.TabPage()
        Me.IndoorTesterTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.IndoorTestDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.QuantityTextBox = New Midarel.DynaDoctor.UI.Forms.Control.NumericTextBox()
        Me.IndoorTesterLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IndoorTestDateLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.QuantityLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.IndoorAutofillButton = New VALRIVIA.Framework.UI.Forms.Control.BasicButton()
        Me.IndoorJudgeSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorResultSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.IndoorModelSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.TestModeGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.HeatingRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.CoolingRadioButton = New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton()
        Me.RefrigerantComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.ModelTypeComboBox = New VALRIVIA.Framework.UI.Forms.Control.BasicComboBox()
        Me.RefrigerantLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ModelTypeLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.DisplayTabPage = New System.Windows.Forms.TabPage()
        Me.ChartGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.ChartTableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Follower3Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Follower1Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.Follower2Sheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.HeaderSheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.PreviewGroupBox = New VALRIVIA.Framework.UI.Forms.Control.BasicGroupBox()
        Me.PreviewPictureBox = New System.Windows.Forms.PictureBox()
        Me.DisplaySheet = New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
        Me.ReportIndormationFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ReportNoLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ReportNoTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.ProjectLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.ProjectTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.SystemLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.SystemTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.DateLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.StartDateTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.BetweenLabel = New VALRIVIA.Framework.UI.Forms.Control.BasicLabel()
        Me.FinalDateTextBox = New VALRIVIA.Framework.UI.Forms.Control.BasicTextBox()
        Me.MasterMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepoortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportCreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportRegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportRetrievalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefrigerantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSelectModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.MainTabControl.SuspendLayout()
        Me.ProjectTabPage.SuspendLayout()
        Me.ProposalGroupBox.SuspendLayout()
        Me.TestResultGroupBox.SuspendLayout()
        Me.TesterGroupBox.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TesterAddressFlowLayoutPanel.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.ClientGroupBox.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.CustomerAddressFlowLayoutPanel.SuspendLayout()
        Me.FileGroupBox.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ProjectInformationTableLayoutPanel.SuspendLayout()
        Me.ProjectDateRangePanel.SuspendLayout()
        Me.OutdoorTabPage.SuspendLayout()
        Me.RetrieveGroupBox.SuspendLayout()
        CType(Me.OutdoorModelSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RefrigerantSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorResultSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutdoorPlaceSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndoorTabPage.SuspendLayout()
        CType(Me.IndoorJudgeSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorResultSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IndoorModelSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TestModeGroupBox.SuspendLayout()
        Me.DisplayTabPage.SuspendLayout()
        Me.ChartGroupBox.SuspendLayout()
        Me.ChartTableLayoutPanel.SuspendLayout()
        CType(Me.Follower3Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Follower1Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Follower2Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeaderSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PreviewGroupBox.SuspendLayout()
        CType(Me.PreviewPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DisplaySheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReportIndormationFlowLayoutPanel.SuspendLayout()
        Me.MasterMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.MainTabControl)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ReportIndormationFlowLayoutPanel)
        Me.ToolStripContainer1.ContentPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1018, 707)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.LeftToolStripPanelVisible = False
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1018, 731)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MasterMenuStrip)
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.ProjectTabPage)
        Me.MainTabControl.Controls.Add(Me.OutdoorTabPage)
        Me.MainTabControl.Controls.Add(Me.IndoorTabPage)
        Me.MainTabControl.Controls.Add(Me.DisplayTabPage)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.ItemSize = New System.Drawing.Size(252, 17)
        Me.MainTabControl.Location = New System.Drawing.Point(3, 27)
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SelectedIndex = 0
        Me.MainTabControl.Size = New System.Drawing.Size(1012, 677)
        Me.MainTabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.MainTabControl.TabIndex = 1
        '
        'ProjectTabPage
        '
        Me.ProjectTabPage.Controls.Add(Me.ProposalMessageLabel)
        Me.ProjectTabPage.Controls.Add(Me.ProposalCheckBox)
        Me.ProjectTabPage.Controls.Add(Me.ProposalGroupBox)
        Me.ProjectTabPage.Controls.Add(Me.TestResultGroupBox)
        Me.ProjectTabPage.Controls.Add(Me.TesterGroupBox)
        Me.ProjectTabPage.Controls.Add(Me.ClientGroupBox)
        Me.ProjectTabPage.Controls.Add(Me.FileGroupBox)
        Me.ProjectTabPage.Controls.Add(Me.ProjectInformationTableLayoutPanel)
        Me.ProjectTabPage.Location = New System.Drawing.Point(4, 21)
        Me.ProjectTabPage.Name = "ProjectTabPage"
        Me.ProjectTabPage.Padding = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.ProjectTabPage.Size = New System.Drawing.Size(1004, 652)
        Me.ProjectTabPage.TabIndex = 0
        Me.ProjectTabPage.Text = "Project/Site data"
        Me.ProjectTabPage.UseVisualStyleBackColor = True
        '
        'ProposalMessageLabel
        '
        Me.ProposalMessageLabel.AutoSize = True
        CustomFormatter1.FormatPattern = ""
        Me.ProposalMessageLabel.CustomFormatter = CustomFormatter1
        Me.ProposalMessageLabel.Location = New System.Drawing.Point(601, 376)
        Me.ProposalMessageLabel.Name = "ProposalMessageLabel"
        Me.ProposalMessageLabel.Size = New System.Drawing.Size(238, 12)
        Me.ProposalMessageLabel.TabIndex = 0
        Me.ProposalMessageLabel.Text = "( If have proposal, pls check, and write below."
        Me.ProposalMessageLabel.Value = "( If have proposal, pls check, and write below."
        '
        'ProposalCheckBox
        '
        Me.ProposalCheckBox.AutoSize = True
        Me.ProposalCheckBox.Location = New System.Drawing.Point(514, 371)
        Me.ProposalCheckBox.Name = "ProposalCheckBox"
        Me.ProposalCheckBox.Size = New System.Drawing.Size(68, 16)
        Me.ProposalCheckBox.TabIndex = 6
        Me.ProposalCheckBox.Text = "Proposal"
        Me.ProposalCheckBox.UseVisualStyleBackColor = True
        '
        'ProposalGroupBox
        '
        Me.ProposalGroupBox.Controls.Add(Me.ProposalLineTextBox)
        Me.ProposalGroupBox.Controls.Add(Me.ProposalLineNoLabel)
        Me.ProposalGroupBox.Controls.Add(Me.ProposalLimitLabel)
        Me.ProposalGroupBox.Location = New System.Drawing.Point(504, 373)
        Me.ProposalGroupBox.Name = "ProposalGroupBox"
        Me.ProposalGroupBox.Size = New System.Drawing.Size(484, 136)
        Me.ProposalGroupBox.TabIndex = 5
        Me.ProposalGroupBox.TabStop = False
        '
        'ProposalLineTextBox
        '
        CustomFormatter2.FormatPattern = ""
        Me.ProposalLineTextBox.CustomFormatter = CustomFormatter2
        Me.ProposalLineTextBox.DisabledBackColor = System.Drawing.Color.DarkGray
        Me.ProposalLineTextBox.Location = New System.Drawing.Point(31, 45)
        Me.ProposalLineTextBox.Multiline = True
        Me.ProposalLineTextBox.Name = "ProposalLineTextBox"
        Me.ProposalLineTextBox.Size = New System.Drawing.Size(447, 85)
        Me.ProposalLineTextBox.TabIndex = 4
        '
        'ProposalLineNoLabel
        '
        Me.ProposalLineNoLabel.AutoSize = True
        CustomFormatter3.FormatPattern = ""
        Me.ProposalLineNoLabel.CustomFormatter = CustomFormatter3
        Me.ProposalLineNoLabel.Location = New System.Drawing.Point(6, 48)
        Me.ProposalLineNoLabel.Name = "ProposalLineNoLabel"
        Me.ProposalLineNoLabel.Size = New System.Drawing.Size(11, 60)
        Me.ProposalLineNoLabel.TabIndex = 3
        Me.ProposalLineNoLabel.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ProposalLineNoLabel.Value = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ProposalLimitLabel
        '
        Me.ProposalLimitLabel.AutoSize = True
        CustomFormatter4.FormatPattern = ""
        Me.ProposalLimitLabel.CustomFormatter = CustomFormatter4
        Me.ProposalLimitLabel.ForeColor = System.Drawing.Color.Blue
        Me.ProposalLimitLabel.Location = New System.Drawing.Point(22, 23)
        Me.ProposalLimitLabel.Name = "ProposalLimitLabel"
        Me.ProposalLimitLabel.Size = New System.Drawing.Size(240, 12)
        Me.ProposalLimitLabel.TabIndex = 0
        Me.ProposalLimitLabel.Text = "( If write proposal, Test result is Max. 5 lines)"
        Me.ProposalLimitLabel.Value = "( If write proposal, Test result is Max. 5 lines)"
        '
        'TestResultGroupBox
        '
        Me.TestResultGroupBox.Controls.Add(Me.CommentLineNoLabel)
        Me.TestResultGroupBox.Controls.Add(Me.CommentTextBox)
        Me.TestResultGroupBox.Controls.Add(Me.CommentLimitLabel)
        Me.TestResultGroupBox.Location = New System.Drawing.Point(504, 132)
        Me.TestResultGroupBox.Name = "TestResultGroupBox"
        Me.TestResultGroupBox.Size = New System.Drawing.Size(484, 225)
        Me.TestResultGroupBox.TabIndex = 4
        Me.TestResultGroupBox.TabStop = False
        Me.TestResultGroupBox.Text = "Test result"
        '
        'CommentLineNoLabel
        '
        Me.CommentLineNoLabel.AutoSize = True
        CustomFormatter5.FormatPattern = ""
        Me.CommentLineNoLabel.CustomFormatter = CustomFormatter5
        Me.CommentLineNoLabel.Location = New System.Drawing.Point(6, 48)
        Me.CommentLineNoLabel.Name = "CommentLineNoLabel"
        Me.CommentLineNoLabel.Size = New System.Drawing.Size(17, 132)
        Me.CommentLineNoLabel.TabIndex = 2
        Me.CommentLineNoLabel.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "10" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "11"
        Me.CommentLineNoLabel.Value = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "10" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "11"
        '
        'CommentTextBox
        '
        CustomFormatter6.FormatPattern = ""
        Me.CommentTextBox.CustomFormatter = CustomFormatter6
        Me.CommentTextBox.Location = New System.Drawing.Point(31, 45)
        Me.CommentTextBox.Multiline = True
        Me.CommentTextBox.Name = "CommentTextBox"
        Me.CommentTextBox.Size = New System.Drawing.Size(447, 174)
        Me.CommentTextBox.TabIndex = 1
        '
        'CommentLimitLabel
        '
        Me.CommentLimitLabel.AutoSize = True
        CustomFormatter7.FormatPattern = ""
        Me.CommentLimitLabel.CustomFormatter = CustomFormatter7
        Me.CommentLimitLabel.Location = New System.Drawing.Point(22, 23)
        Me.CommentLimitLabel.Name = "CommentLimitLabel"
        Me.CommentLimitLabel.Size = New System.Drawing.Size(307, 12)
        Me.CommentLimitLabel.TabIndex = 0
        Me.CommentLimitLabel.Text = "A new line is refrected in a report directory (Max. 11 lines)"
        Me.CommentLimitLabel.Value = "A new line is refrected in a report directory (Max. 11 lines)"
        '
        'TesterGroupBox
        '
        Me.TesterGroupBox.Controls.Add(Me.TableLayoutPanel3)
        Me.TesterGroupBox.Location = New System.Drawing.Point(3, 396)
        Me.TesterGroupBox.Name = "TesterGroupBox"
        Me.TesterGroupBox.Size = New System.Drawing.Size(495, 255)
        Me.TesterGroupBox.TabIndex = 3
        Me.TesterGroupBox.TabStop = False
        Me.TesterGroupBox.Text = "Test person name"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.73225!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.26775!))
        Me.TableLayoutPanel3.Controls.Add(Me.TesterAddress2TextBox, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterMailTextBox, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterNameTextBox, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterSectionTextBox, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Empty2Label, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterAddressLabel, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterTelephoneLabel, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterMailLabel, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterNameLabel, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterSectionLabel, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterCompanyLabel, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterListLabel, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterListComboBox, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterCompanyTextBox, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TesterAddressFlowLayoutPanel, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2, 1, 5)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 15)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 8
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(489, 237)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TesterAddress2TextBox
        '
        CustomFormatter8.FormatPattern = ""
        Me.TesterAddress2TextBox.CustomFormatter = CustomFormatter8
        Me.TesterAddress2TextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterAddress2TextBox.Location = New System.Drawing.Point(119, 213)
        Me.TesterAddress2TextBox.Name = "TesterAddress2TextBox"
        Me.TesterAddress2TextBox.Size = New System.Drawing.Size(367, 19)
        Me.TesterAddress2TextBox.TabIndex = 15
        '
        'TesterMailTextBox
        '
        CustomFormatter9.FormatPattern = ""
        Me.TesterMailTextBox.CustomFormatter = CustomFormatter9
        Me.TesterMailTextBox.Location = New System.Drawing.Point(119, 123)
        Me.TesterMailTextBox.Name = "TesterMailTextBox"
        Me.TesterMailTextBox.Size = New System.Drawing.Size(174, 19)
        Me.TesterMailTextBox.TabIndex = 9
        '
        'TesterNameTextBox
        '
        CustomFormatter10.FormatPattern = ""
        Me.TesterNameTextBox.CustomFormatter = CustomFormatter10
        Me.TesterNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterNameTextBox.Location = New System.Drawing.Point(119, 93)
        Me.TesterNameTextBox.Name = "TesterNameTextBox"
        Me.TesterNameTextBox.Size = New System.Drawing.Size(367, 19)
        Me.TesterNameTextBox.TabIndex = 7
        '
        'TesterSectionTextBox
        '
        CustomFormatter11.FormatPattern = ""
        Me.TesterSectionTextBox.CustomFormatter = CustomFormatter11
        Me.TesterSectionTextBox.Location = New System.Drawing.Point(119, 63)
        Me.TesterSectionTextBox.Name = "TesterSectionTextBox"
        Me.TesterSectionTextBox.Size = New System.Drawing.Size(174, 19)
        Me.TesterSectionTextBox.TabIndex = 5
        '
        'Empty2Label
        '
        CustomFormatter12.FormatPattern = ""
        Me.Empty2Label.CustomFormatter = CustomFormatter12
        Me.Empty2Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Empty2Label.Location = New System.Drawing.Point(3, 213)
        Me.Empty2Label.Margin = New System.Windows.Forms.Padding(3)
        Me.Empty2Label.Name = "Empty2Label"
        Me.Empty2Label.Size = New System.Drawing.Size(110, 24)
        Me.Empty2Label.TabIndex = 14
        Me.Empty2Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Empty2Label.Value = ""
        '
        'TesterAddressLabel
        '
        CustomFormatter13.FormatPattern = ""
        Me.TesterAddressLabel.CustomFormatter = CustomFormatter13
        Me.TesterAddressLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterAddressLabel.Location = New System.Drawing.Point(3, 183)
        Me.TesterAddressLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterAddressLabel.Name = "TesterAddressLabel"
        Me.TesterAddressLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterAddressLabel.TabIndex = 12
        Me.TesterAddressLabel.Text = "Address"
        Me.TesterAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterAddressLabel.Value = "Address"
        '
        'TesterTelephoneLabel
        '
        CustomFormatter14.FormatPattern = ""
        Me.TesterTelephoneLabel.CustomFormatter = CustomFormatter14
        Me.TesterTelephoneLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterTelephoneLabel.Location = New System.Drawing.Point(3, 153)
        Me.TesterTelephoneLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterTelephoneLabel.Name = "TesterTelephoneLabel"
        Me.TesterTelephoneLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterTelephoneLabel.TabIndex = 10
        Me.TesterTelephoneLabel.Text = "Tel"
        Me.TesterTelephoneLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterTelephoneLabel.Value = "Tel"
        '
        'TesterMailLabel
        '
        CustomFormatter15.FormatPattern = ""
        Me.TesterMailLabel.CustomFormatter = CustomFormatter15
        Me.TesterMailLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterMailLabel.Location = New System.Drawing.Point(3, 123)
        Me.TesterMailLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterMailLabel.Name = "TesterMailLabel"
        Me.TesterMailLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterMailLabel.TabIndex = 8
        Me.TesterMailLabel.Text = "E-mail"
        Me.TesterMailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterMailLabel.Value = "E-mail"
        '
        'TesterNameLabel
        '
        CustomFormatter16.FormatPattern = ""
        Me.TesterNameLabel.CustomFormatter = CustomFormatter16
        Me.TesterNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterNameLabel.Location = New System.Drawing.Point(3, 93)
        Me.TesterNameLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterNameLabel.Name = "TesterNameLabel"
        Me.TesterNameLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterNameLabel.TabIndex = 6
        Me.TesterNameLabel.Text = "Name"
        Me.TesterNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterNameLabel.Value = "Name"
        '
        'TesterSectionLabel
        '
        CustomFormatter17.FormatPattern = ""
        Me.TesterSectionLabel.CustomFormatter = CustomFormatter17
        Me.TesterSectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterSectionLabel.Location = New System.Drawing.Point(3, 63)
        Me.TesterSectionLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterSectionLabel.Name = "TesterSectionLabel"
        Me.TesterSectionLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterSectionLabel.TabIndex = 4
        Me.TesterSectionLabel.Text = "Div ./Section"
        Me.TesterSectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterSectionLabel.Value = "Div ./Section"
        '
        'TesterCompanyLabel
        '
        CustomFormatter18.FormatPattern = ""
        Me.TesterCompanyLabel.CustomFormatter = CustomFormatter18
        Me.TesterCompanyLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterCompanyLabel.Location = New System.Drawing.Point(3, 33)
        Me.TesterCompanyLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterCompanyLabel.Name = "TesterCompanyLabel"
        Me.TesterCompanyLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterCompanyLabel.TabIndex = 2
        Me.TesterCompanyLabel.Text = "Company name"
        Me.TesterCompanyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterCompanyLabel.Value = "Company name"
        '
        'TesterListLabel
        '
        CustomFormatter19.FormatPattern = ""
        Me.TesterListLabel.CustomFormatter = CustomFormatter19
        Me.TesterListLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterListLabel.Location = New System.Drawing.Point(3, 3)
        Me.TesterListLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterListLabel.Name = "TesterListLabel"
        Me.TesterListLabel.Size = New System.Drawing.Size(110, 24)
        Me.TesterListLabel.TabIndex = 0
        Me.TesterListLabel.Text = "Test Person List"
        Me.TesterListLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterListLabel.Value = "Test Person List"
        '
        'TesterListComboBox
        '
        Me.TesterListComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterListComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TesterListComboBox.FormattingEnabled = True
        Me.TesterListComboBox.Location = New System.Drawing.Point(119, 3)
        Me.TesterListComboBox.Name = "TesterListComboBox"
        Me.TesterListComboBox.Size = New System.Drawing.Size(367, 20)
        Me.TesterListComboBox.TabIndex = 1
        '
        'TesterCompanyTextBox
        '
        CustomFormatter20.FormatPattern = ""
        Me.TesterCompanyTextBox.CustomFormatter = CustomFormatter20
        Me.TesterCompanyTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterCompanyTextBox.Location = New System.Drawing.Point(119, 33)
        Me.TesterCompanyTextBox.Name = "TesterCompanyTextBox"
        Me.TesterCompanyTextBox.Size = New System.Drawing.Size(367, 19)
        Me.TesterCompanyTextBox.TabIndex = 3
        '
        'TesterAddressFlowLayoutPanel
        '
        Me.TesterAddressFlowLayoutPanel.Controls.Add(Me.TesterPostCodeLabel)
        Me.TesterAddressFlowLayoutPanel.Controls.Add(Me.TesterPostCodeTextBox)
        Me.TesterAddressFlowLayoutPanel.Controls.Add(Me.TesterAddress1TextBox)
        Me.TesterAddressFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TesterAddressFlowLayoutPanel.Location = New System.Drawing.Point(116, 180)
        Me.TesterAddressFlowLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.TesterAddressFlowLayoutPanel.Name = "TesterAddressFlowLayoutPanel"
        Me.TesterAddressFlowLayoutPanel.Size = New System.Drawing.Size(373, 30)
        Me.TesterAddressFlowLayoutPanel.TabIndex = 13
        '
        'TesterPostCodeLabel
        '
        Me.TesterPostCodeLabel.AutoSize = True
        CustomFormatter21.FormatPattern = ""
        Me.TesterPostCodeLabel.CustomFormatter = CustomFormatter21
        Me.TesterPostCodeLabel.Location = New System.Drawing.Point(3, 9)
        Me.TesterPostCodeLabel.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.TesterPostCodeLabel.Name = "TesterPostCodeLabel"
        Me.TesterPostCodeLabel.Size = New System.Drawing.Size(56, 12)
        Me.TesterPostCodeLabel.TabIndex = 0
        Me.TesterPostCodeLabel.Text = "Post code"
        Me.TesterPostCodeLabel.Value = "Post code"
        '
        'TesterPostCodeTextBox
        '
        Me.TesterPostCodeTextBox.Location = New System.Drawing.Point(65, 3)
        Me.TesterPostCodeTextBox.Name = "TesterPostCodeTextBox"
        Me.TesterPostCodeTextBox.Size = New System.Drawing.Size(60, 19)
        Me.TesterPostCodeTextBox.TabIndex = 0
        '
        'TesterAddress1TextBox
        '
        CustomFormatter22.FormatPattern = ""
        Me.TesterAddress1TextBox.CustomFormatter = CustomFormatter22
        Me.TesterAddress1TextBox.Location = New System.Drawing.Point(131, 3)
        Me.TesterAddress1TextBox.Name = "TesterAddress1TextBox"
        Me.TesterAddress1TextBox.Size = New System.Drawing.Size(195, 19)
        Me.TesterAddress1TextBox.TabIndex = 1
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.TesterTelephoneTextBox)
        Me.FlowLayoutPanel2.Controls.Add(Me.TesterFacsimileLabel)
        Me.FlowLayoutPanel2.Controls.Add(Me.TesterFacsimileTextBox)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(116, 150)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(373, 30)
        Me.FlowLayoutPanel2.TabIndex = 11
        '
        'TesterTelephoneTextBox
        '
        CustomFormatter23.FormatPattern = ""
        Me.TesterTelephoneTextBox.CustomFormatter = CustomFormatter23
        Me.TesterTelephoneTextBox.Location = New System.Drawing.Point(3, 3)
        Me.TesterTelephoneTextBox.Name = "TesterTelephoneTextBox"
        Me.TesterTelephoneTextBox.Size = New System.Drawing.Size(130, 19)
        Me.TesterTelephoneTextBox.TabIndex = 0
        '
        'TesterFacsimileLabel
        '
        CustomFormatter24.FormatPattern = ""
        Me.TesterFacsimileLabel.CustomFormatter = CustomFormatter24
        Me.TesterFacsimileLabel.Location = New System.Drawing.Point(139, 3)
        Me.TesterFacsimileLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.TesterFacsimileLabel.Name = "TesterFacsimileLabel"
        Me.TesterFacsimileLabel.Size = New System.Drawing.Size(34, 24)
        Me.TesterFacsimileLabel.TabIndex = 1
        Me.TesterFacsimileLabel.Text = "Fax"
        Me.TesterFacsimileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TesterFacsimileLabel.Value = "Fax"
        '
        'TesterFacsimileTextBox
        '
        CustomFormatter25.FormatPattern = ""
        Me.TesterFacsimileTextBox.CustomFormatter = CustomFormatter25
        Me.TesterFacsimileTextBox.Location = New System.Drawing.Point(179, 3)
        Me.TesterFacsimileTextBox.Name = "TesterFacsimileTextBox"
        Me.TesterFacsimileTextBox.Size = New System.Drawing.Size(130, 19)
        Me.TesterFacsimileTextBox.TabIndex = 2
        '
        'ClientGroupBox
        '
        Me.ClientGroupBox.Controls.Add(Me.TableLayoutPanel2)
        Me.ClientGroupBox.Location = New System.Drawing.Point(3, 132)
        Me.ClientGroupBox.Name = "ClientGroupBox"
        Me.ClientGroupBox.Size = New System.Drawing.Size(495, 255)
        Me.ClientGroupBox.TabIndex = 2
        Me.ClientGroupBox.TabStop = False
        Me.ClientGroupBox.Text = "Customer data"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.93509!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.06491!))
        Me.TableLayoutPanel2.Controls.Add(Me.ClientAddress2TextBox, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientTelephoneTextBox, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientMailTextBox, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientPersonTextBox, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientSectionTextBox, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.EmptyLabel, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientAddressLabel, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.CustomerTelephoneLabel, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientMailLabel, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientPersonLabel, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientSectionLabel, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientNameLabel, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientListLabel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientListComboBox, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ClientCompanyTextBox, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CustomerAddressFlowLayoutPanel, 1, 6)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 15)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(489, 237)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'ClientAddress2TextBox
        '
        CustomFormatter26.FormatPattern = ""
        Me.ClientAddress2TextBox.CustomFormatter = CustomFormatter26
        Me.ClientAddress2TextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientAddress2TextBox.Location = New System.Drawing.Point(120, 213)
        Me.ClientAddress2TextBox.Name = "ClientAddress2TextBox"
        Me.ClientAddress2TextBox.Size = New System.Drawing.Size(366, 19)
        Me.ClientAddress2TextBox.TabIndex = 16
        '
        'ClientTelephoneTextBox
        '
        CustomFormatter27.FormatPattern = ""
        Me.ClientTelephoneTextBox.CustomFormatter = CustomFormatter27
        Me.ClientTelephoneTextBox.Location = New System.Drawing.Point(120, 153)
        Me.ClientTelephoneTextBox.Name = "ClientTelephoneTextBox"
        Me.ClientTelephoneTextBox.Size = New System.Drawing.Size(174, 19)
        Me.ClientTelephoneTextBox.TabIndex = 14
        '
        'ClientMailTextBox
        '
        CustomFormatter28.FormatPattern = ""
        Me.ClientMailTextBox.CustomFormatter = CustomFormatter28
        Me.ClientMailTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientMailTextBox.Location = New System.Drawing.Point(120, 123)
        Me.ClientMailTextBox.Name = "ClientMailTextBox"
        Me.ClientMailTextBox.Size = New System.Drawing.Size(366, 19)
        Me.ClientMailTextBox.TabIndex = 13
        '
        'ClientPersonTextBox
        '
        CustomFormatter29.FormatPattern = ""
        Me.ClientPersonTextBox.CustomFormatter = CustomFormatter29
        Me.ClientPersonTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientPersonTextBox.Location = New System.Drawing.Point(120, 93)
        Me.ClientPersonTextBox.Name = "ClientPersonTextBox"
        Me.ClientPersonTextBox.Size = New System.Drawing.Size(366, 19)
        Me.ClientPersonTextBox.TabIndex = 12
        '
        'ClientSectionTextBox
        '
        CustomFormatter30.FormatPattern = ""
        Me.ClientSectionTextBox.CustomFormatter = CustomFormatter30
        Me.ClientSectionTextBox.Location = New System.Drawing.Point(120, 63)
        Me.ClientSectionTextBox.Name = "ClientSectionTextBox"
        Me.ClientSectionTextBox.Size = New System.Drawing.Size(174, 19)
        Me.ClientSectionTextBox.TabIndex = 11
        '
        'EmptyLabel
        '
        CustomFormatter31.FormatPattern = ""
        Me.EmptyLabel.CustomFormatter = CustomFormatter31
        Me.EmptyLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmptyLabel.Location = New System.Drawing.Point(3, 213)
        Me.EmptyLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.EmptyLabel.Name = "EmptyLabel"
        Me.EmptyLabel.Size = New System.Drawing.Size(111, 24)
        Me.EmptyLabel.TabIndex = 8
        Me.EmptyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EmptyLabel.Value = ""
        '
        'ClientAddressLabel
        '
        CustomFormatter32.FormatPattern = ""
        Me.ClientAddressLabel.CustomFormatter = CustomFormatter32
        Me.ClientAddressLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientAddressLabel.Location = New System.Drawing.Point(3, 183)
        Me.ClientAddressLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientAddressLabel.Name = "ClientAddressLabel"
        Me.ClientAddressLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientAddressLabel.TabIndex = 7
        Me.ClientAddressLabel.Text = "Address"
        Me.ClientAddressLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientAddressLabel.Value = "Address"
        '
        'CustomerTelephoneLabel
        '
        CustomFormatter33.FormatPattern = ""
        Me.CustomerTelephoneLabel.CustomFormatter = CustomFormatter33
        Me.CustomerTelephoneLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerTelephoneLabel.Location = New System.Drawing.Point(3, 153)
        Me.CustomerTelephoneLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.CustomerTelephoneLabel.Name = "CustomerTelephoneLabel"
        Me.CustomerTelephoneLabel.Size = New System.Drawing.Size(111, 24)
        Me.CustomerTelephoneLabel.TabIndex = 6
        Me.CustomerTelephoneLabel.Text = "Tel"
        Me.CustomerTelephoneLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CustomerTelephoneLabel.Value = "Tel"
        '
        'ClientMailLabel
        '
        CustomFormatter34.FormatPattern = ""
        Me.ClientMailLabel.CustomFormatter = CustomFormatter34
        Me.ClientMailLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientMailLabel.Location = New System.Drawing.Point(3, 123)
        Me.ClientMailLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientMailLabel.Name = "ClientMailLabel"
        Me.ClientMailLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientMailLabel.TabIndex = 5
        Me.ClientMailLabel.Text = "E-mail"
        Me.ClientMailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientMailLabel.Value = "E-mail"
        '
        'ClientPersonLabel
        '
        CustomFormatter35.FormatPattern = ""
        Me.ClientPersonLabel.CustomFormatter = CustomFormatter35
        Me.ClientPersonLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientPersonLabel.Location = New System.Drawing.Point(3, 93)
        Me.ClientPersonLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientPersonLabel.Name = "ClientPersonLabel"
        Me.ClientPersonLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientPersonLabel.TabIndex = 4
        Me.ClientPersonLabel.Text = "Name"
        Me.ClientPersonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientPersonLabel.Value = "Name"
        '
        'ClientSectionLabel
        '
        CustomFormatter36.FormatPattern = ""
        Me.ClientSectionLabel.CustomFormatter = CustomFormatter36
        Me.ClientSectionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSectionLabel.Location = New System.Drawing.Point(3, 63)
        Me.ClientSectionLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientSectionLabel.Name = "ClientSectionLabel"
        Me.ClientSectionLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientSectionLabel.TabIndex = 3
        Me.ClientSectionLabel.Text = "Div ./Section"
        Me.ClientSectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientSectionLabel.Value = "Div ./Section"
        '
        'ClientNameLabel
        '
        CustomFormatter37.FormatPattern = ""
        Me.ClientNameLabel.CustomFormatter = CustomFormatter37
        Me.ClientNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientNameLabel.Location = New System.Drawing.Point(3, 33)
        Me.ClientNameLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientNameLabel.Name = "ClientNameLabel"
        Me.ClientNameLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientNameLabel.TabIndex = 2
        Me.ClientNameLabel.Text = "Customer"
        Me.ClientNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientNameLabel.Value = "Customer"
        '
        'ClientListLabel
        '
        CustomFormatter38.FormatPattern = ""
        Me.ClientListLabel.CustomFormatter = CustomFormatter38
        Me.ClientListLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientListLabel.Location = New System.Drawing.Point(3, 3)
        Me.ClientListLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ClientListLabel.Name = "ClientListLabel"
        Me.ClientListLabel.Size = New System.Drawing.Size(111, 24)
        Me.ClientListLabel.TabIndex = 1
        Me.ClientListLabel.Text = "Customer List"
        Me.ClientListLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientListLabel.Value = "Customer List"
        '
        'ClientListComboBox
        '
        Me.ClientListComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientListComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClientListComboBox.FormattingEnabled = True
        Me.ClientListComboBox.Location = New System.Drawing.Point(120, 3)
        Me.ClientListComboBox.Name = "ClientListComboBox"
        Me.ClientListComboBox.Size = New System.Drawing.Size(366, 20)
        Me.ClientListComboBox.TabIndex = 9
        '
        'ClientCompanyTextBox
        '
        CustomFormatter39.FormatPattern = ""
        Me.ClientCompanyTextBox.CustomFormatter = CustomFormatter39
        Me.ClientCompanyTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientCompanyTextBox.Location = New System.Drawing.Point(120, 33)
        Me.ClientCompanyTextBox.Name = "ClientCompanyTextBox"
        Me.ClientCompanyTextBox.Size = New System.Drawing.Size(366, 19)
        Me.ClientCompanyTextBox.TabIndex = 10
        '
        'CustomerAddressFlowLayoutPanel
        '
        Me.CustomerAddressFlowLayoutPanel.Controls.Add(Me.ClientPostCodeLabel)
        Me.CustomerAddressFlowLayoutPanel.Controls.Add(Me.ClientPostCodeTextBox)
        Me.CustomerAddressFlowLayoutPanel.Controls.Add(Me.ClientAddress1TextBox)
        Me.CustomerAddressFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomerAddressFlowLayoutPanel.Location = New System.Drawing.Point(117, 180)
        Me.CustomerAddressFlowLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.CustomerAddressFlowLayoutPanel.Name = "CustomerAddressFlowLayoutPanel"
        Me.CustomerAddressFlowLayoutPanel.Size = New System.Drawing.Size(372, 30)
        Me.CustomerAddressFlowLayoutPanel.TabIndex = 15
        '
        'ClientPostCodeLabel
        '
        Me.ClientPostCodeLabel.AutoSize = True
        CustomFormatter40.FormatPattern = ""
        Me.ClientPostCodeLabel.CustomFormatter = CustomFormatter40
        Me.ClientPostCodeLabel.Location = New System.Drawing.Point(3, 9)
        Me.ClientPostCodeLabel.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.ClientPostCodeLabel.Name = "ClientPostCodeLabel"
        Me.ClientPostCodeLabel.Size = New System.Drawing.Size(56, 12)
        Me.ClientPostCodeLabel.TabIndex = 0
        Me.ClientPostCodeLabel.Text = "Post code"
        Me.ClientPostCodeLabel.Value = "Post code"
        '
        'ClientPostCodeTextBox
        '
        Me.ClientPostCodeTextBox.Location = New System.Drawing.Point(65, 3)
        Me.ClientPostCodeTextBox.Name = "ClientPostCodeTextBox"
        Me.ClientPostCodeTextBox.Size = New System.Drawing.Size(60, 19)
        Me.ClientPostCodeTextBox.TabIndex = 1
        '
        'ClientAddress1TextBox
        '
        CustomFormatter41.FormatPattern = ""
        Me.ClientAddress1TextBox.CustomFormatter = CustomFormatter41
        Me.ClientAddress1TextBox.Location = New System.Drawing.Point(131, 3)
        Me.ClientAddress1TextBox.Name = "ClientAddress1TextBox"
        Me.ClientAddress1TextBox.Size = New System.Drawing.Size(195, 19)
        Me.ClientAddress1TextBox.TabIndex = 2
        '
        'FileGroupBox
        '
        Me.FileGroupBox.Controls.Add(Me.TableLayoutPanel1)
        Me.FileGroupBox.Location = New System.Drawing.Point(3, 73)
        Me.FileGroupBox.Name = "FileGroupBox"
        Me.FileGroupBox.Size = New System.Drawing.Size(998, 50)
        Me.FileGroupBox.TabIndex = 1
        Me.FileGroupBox.TabStop = False
        Me.FileGroupBox.Text = "Test result file"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 13.66906!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 86.33093!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FileNameLabel, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FileNameTextBox, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SearchButton, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 15)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(992, 32)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FileNameLabel
        '
        CustomFormatter42.FormatPattern = ""
        Me.FileNameLabel.CustomFormatter = CustomFormatter42
        Me.FileNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileNameLabel.Location = New System.Drawing.Point(3, 3)
        Me.FileNameLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.FileNameLabel.Name = "FileNameLabel"
        Me.FileNameLabel.Size = New System.Drawing.Size(112, 26)
        Me.FileNameLabel.TabIndex = 0
        Me.FileNameLabel.Text = "File name"
        Me.FileNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FileNameLabel.Value = "File name"
        '
        'FileNameTextBox
        '
        Me.FileNameTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FileNameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter43.FormatPattern = ""
        Me.FileNameTextBox.CustomFormatter = CustomFormatter43
        Me.FileNameTextBox.Location = New System.Drawing.Point(121, 9)
        Me.FileNameTextBox.Margin = New System.Windows.Forms.Padding(3, 9, 3, 3)
        Me.FileNameTextBox.Name = "FileNameTextBox"
        Me.FileNameTextBox.ReadOnly = True
        Me.FileNameTextBox.Size = New System.Drawing.Size(735, 12)
        Me.FileNameTextBox.TabIndex = 1
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(868, 3)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(111, 26)
        Me.SearchButton.TabIndex = 2
        Me.SearchButton.Text = "Search"
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'ProjectInformationTableLayoutPanel
        '
        Me.ProjectInformationTableLayoutPanel.ColumnCount = 4
        Me.ProjectInformationTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.41463!))
        Me.ProjectInformationTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.58537!))
        Me.ProjectInformationTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.ProjectInformationTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 379.0!))
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectDateLabel, 2, 1)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectCustomerTextBox, 1, 1)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectCustomerLabel, 0, 1)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectSystemLabel, 2, 0)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectNameLabel, 0, 0)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectNameTextBox, 1, 0)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectSystemTextBox, 3, 0)
        Me.ProjectInformationTableLayoutPanel.Controls.Add(Me.ProjectDateRangePanel, 3, 1)
        Me.ProjectInformationTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProjectInformationTableLayoutPanel.Location = New System.Drawing.Point(3, 7)
        Me.ProjectInformationTableLayoutPanel.Name = "ProjectInformationTableLayoutPanel"
        Me.ProjectInformationTableLayoutPanel.RowCount = 2
        Me.ProjectInformationTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ProjectInformationTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ProjectInformationTableLayoutPanel.Size = New System.Drawing.Size(998, 60)
        Me.ProjectInformationTableLayoutPanel.TabIndex = 0
        '
        'ProjectDateLabel
        '
        CustomFormatter44.FormatPattern = ""
        Me.ProjectDateLabel.CustomFormatter = CustomFormatter44
        Me.ProjectDateLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectDateLabel.Location = New System.Drawing.Point(501, 33)
        Me.ProjectDateLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ProjectDateLabel.Name = "ProjectDateLabel"
        Me.ProjectDateLabel.Size = New System.Drawing.Size(114, 24)
        Me.ProjectDateLabel.TabIndex = 6
        Me.ProjectDateLabel.Text = "Date"
        Me.ProjectDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProjectDateLabel.Value = "Date"
        '
        'ProjectCustomerTextBox
        '
        CustomFormatter45.FormatPattern = ""
        Me.ProjectCustomerTextBox.CustomFormatter = CustomFormatter45
        Me.ProjectCustomerTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectCustomerTextBox.Location = New System.Drawing.Point(119, 33)
        Me.ProjectCustomerTextBox.MaxLength = 0
        Me.ProjectCustomerTextBox.Name = "ProjectCustomerTextBox"
        Me.ProjectCustomerTextBox.Size = New System.Drawing.Size(376, 19)
        Me.ProjectCustomerTextBox.TabIndex = 5
        '
        'ProjectCustomerLabel
        '
        CustomFormatter46.FormatPattern = ""
        Me.ProjectCustomerLabel.CustomFormatter = CustomFormatter46
        Me.ProjectCustomerLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectCustomerLabel.Location = New System.Drawing.Point(3, 33)
        Me.ProjectCustomerLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ProjectCustomerLabel.Name = "ProjectCustomerLabel"
        Me.ProjectCustomerLabel.Size = New System.Drawing.Size(110, 24)
        Me.ProjectCustomerLabel.TabIndex = 4
        Me.ProjectCustomerLabel.Text = "Customer"
        Me.ProjectCustomerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProjectCustomerLabel.Value = "Customer"
        '
        'ProjectSystemLabel
        '
        CustomFormatter47.FormatPattern = ""
        Me.ProjectSystemLabel.CustomFormatter = CustomFormatter47
        Me.ProjectSystemLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectSystemLabel.Location = New System.Drawing.Point(501, 3)
        Me.ProjectSystemLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ProjectSystemLabel.Name = "ProjectSystemLabel"
        Me.ProjectSystemLabel.Size = New System.Drawing.Size(114, 24)
        Me.ProjectSystemLabel.TabIndex = 2
        Me.ProjectSystemLabel.Text = "System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name or No."
        Me.ProjectSystemLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProjectSystemLabel.Value = "System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name or No."
        '
        'ProjectNameLabel
        '
        CustomFormatter48.FormatPattern = ""
        Me.ProjectNameLabel.CustomFormatter = CustomFormatter48
        Me.ProjectNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectNameLabel.Location = New System.Drawing.Point(3, 3)
        Me.ProjectNameLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ProjectNameLabel.Name = "ProjectNameLabel"
        Me.ProjectNameLabel.Size = New System.Drawing.Size(110, 24)
        Me.ProjectNameLabel.TabIndex = 0
        Me.ProjectNameLabel.Text = "Project/Site"
        Me.ProjectNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ProjectNameLabel.Value = "Project/Site"
        '
        'ProjectNameTextBox
        '
        CustomFormatter49.FormatPattern = ""
        Me.ProjectNameTextBox.CustomFormatter = CustomFormatter49
        Me.ProjectNameTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectNameTextBox.Location = New System.Drawing.Point(119, 3)
        Me.ProjectNameTextBox.MaxLength = 0
        Me.ProjectNameTextBox.Name = "ProjectNameTextBox"
        Me.ProjectNameTextBox.Size = New System.Drawing.Size(376, 19)
        Me.ProjectNameTextBox.TabIndex = 1
        '
        'ProjectSystemTextBox
        '
        CustomFormatter50.FormatPattern = ""
        Me.ProjectSystemTextBox.CustomFormatter = CustomFormatter50
        Me.ProjectSystemTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectSystemTextBox.Location = New System.Drawing.Point(621, 3)
        Me.ProjectSystemTextBox.Name = "ProjectSystemTextBox"
        Me.ProjectSystemTextBox.Size = New System.Drawing.Size(374, 19)
        Me.ProjectSystemTextBox.TabIndex = 3
        '
        'ProjectDateRangePanel
        '
        Me.ProjectDateRangePanel.Controls.Add(Me.ProjectRangeBetweenLabel)
        Me.ProjectDateRangePanel.Controls.Add(Me.FinalDateDateTimePicker)
        Me.ProjectDateRangePanel.Controls.Add(Me.StartDateDateTimePicker)
        Me.ProjectDateRangePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectDateRangePanel.Location = New System.Drawing.Point(618, 30)
        Me.ProjectDateRangePanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ProjectDateRangePanel.Name = "ProjectDateRangePanel"
        Me.ProjectDateRangePanel.Size = New System.Drawing.Size(380, 30)
        Me.ProjectDateRangePanel.TabIndex = 7
        '
        'ProjectRangeBetweenLabel
        '
        Me.ProjectRangeBetweenLabel.AutoSize = True
        CustomFormatter51.FormatPattern = ""
        Me.ProjectRangeBetweenLabel.CustomFormatter = CustomFormatter51
        Me.ProjectRangeBetweenLabel.Location = New System.Drawing.Point(135, 9)
        Me.ProjectRangeBetweenLabel.Name = "ProjectRangeBetweenLabel"
        Me.ProjectRangeBetweenLabel.Size = New System.Drawing.Size(18, 12)
        Me.ProjectRangeBetweenLabel.TabIndex = 1
        Me.ProjectRangeBetweenLabel.Text = "To"
        Me.ProjectRangeBetweenLabel.Value = "To"
        '
        'FinalDateDateTimePicker
        '
        Me.FinalDateDateTimePicker.Location = New System.Drawing.Point(169, 3)
        Me.FinalDateDateTimePicker.Name = "FinalDateDateTimePicker"
        Me.FinalDateDateTimePicker.Size = New System.Drawing.Size(120, 19)
        Me.FinalDateDateTimePicker.TabIndex = 2
        '
        'StartDateDateTimePicker
        '
        Me.StartDateDateTimePicker.Location = New System.Drawing.Point(3, 3)
        Me.StartDateDateTimePicker.Name = "StartDateDateTimePicker"
        Me.StartDateDateTimePicker.Size = New System.Drawing.Size(120, 19)
        Me.StartDateDateTimePicker.TabIndex = 0
        '
        'OutdoorTabPage
        '
        Me.OutdoorTabPage.Controls.Add(Me.OutdoorAutofillButton)
        Me.OutdoorTabPage.Controls.Add(Me.CalculationButton)
        Me.OutdoorTabPage.Controls.Add(Me.RetrieveGroupBox)
        Me.OutdoorTabPage.Controls.Add(Me.CombinationComboBox)
        Me.OutdoorTabPage.Controls.Add(Me.CombinationLabel)
        Me.OutdoorTabPage.Controls.Add(Me.OutdoorModelSheet)
        Me.OutdoorTabPage.Controls.Add(Me.RefrigerantSheet)
        Me.OutdoorTabPage.Controls.Add(Me.OutdoorResultSheet)
        Me.OutdoorTabPage.Controls.Add(Me.OutdoorPlaceSheet)
        Me.OutdoorTabPage.Location = New System.Drawing.Point(4, 21)
        Me.OutdoorTabPage.Name = "OutdoorTabPage"
        Me.OutdoorTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.OutdoorTabPage.Size = New System.Drawing.Size(1004, 650)
        Me.OutdoorTabPage.TabIndex = 1
        Me.OutdoorTabPage.Text = "Test result (Outdoor)"
        Me.OutdoorTabPage.UseVisualStyleBackColor = True
        '
        'OutdoorAutofillButton
        '
        Me.OutdoorAutofillButton.Location = New System.Drawing.Point(529, 141)
        Me.OutdoorAutofillButton.Name = "OutdoorAutofillButton"
        Me.OutdoorAutofillButton.Size = New System.Drawing.Size(195, 23)
        Me.OutdoorAutofillButton.TabIndex = 4
        Me.OutdoorAutofillButton.Text = "Auto fill to non measure item"
        Me.OutdoorAutofillButton.UseVisualStyleBackColor = True
        '
        'CalculationButton
        '
        Me.CalculationButton.Location = New System.Drawing.Point(888, 95)
        Me.CalculationButton.Name = "CalculationButton"
        Me.CalculationButton.Size = New System.Drawing.Size(87, 37)
        Me.CalculationButton.TabIndex = 2
        Me.CalculationButton.Text = "Refrigerant" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "calculation"
        Me.CalculationButton.UseVisualStyleBackColor = True
        '
        'RetrieveGroupBox
        '
        Me.RetrieveGroupBox.Controls.Add(Me.GraphButton)
        Me.RetrieveGroupBox.Controls.Add(Me.TemperatureRadioButton)
        Me.RetrieveGroupBox.Controls.Add(Me.PressureRadioButton)
        Me.RetrieveGroupBox.Location = New System.Drawing.Point(631, 8)
        Me.RetrieveGroupBox.Name = "RetrieveGroupBox"
        Me.RetrieveGroupBox.Size = New System.Drawing.Size(360, 61)
        Me.RetrieveGroupBox.TabIndex = 3
        Me.RetrieveGroupBox.TabStop = False
        Me.RetrieveGroupBox.Text = "Retrieve test data"
        '
        'GraphButton
        '
        Me.GraphButton.Location = New System.Drawing.Point(257, 15)
        Me.GraphButton.Name = "GraphButton"
        Me.GraphButton.Size = New System.Drawing.Size(87, 37)
        Me.GraphButton.TabIndex = 2
        Me.GraphButton.Text = "Graph"
        Me.GraphButton.UseVisualStyleBackColor = True
        '
        'TemperatureRadioButton
        '
        Me.TemperatureRadioButton.AutoSize = True
        Me.TemperatureRadioButton.Location = New System.Drawing.Point(10, 36)
        Me.TemperatureRadioButton.Name = "TemperatureRadioButton"
        Me.TemperatureRadioButton.Size = New System.Drawing.Size(113, 16)
        Me.TemperatureRadioButton.TabIndex = 1
        Me.TemperatureRadioButton.TabStop = True
        Me.TemperatureRadioButton.Text = "Temperature data"
        Me.TemperatureRadioButton.UseVisualStyleBackColor = True
        '
        'PressureRadioButton
        '
        Me.PressureRadioButton.AutoSize = True
        Me.PressureRadioButton.Location = New System.Drawing.Point(10, 17)
        Me.PressureRadioButton.Name = "PressureRadioButton"
        Me.PressureRadioButton.Size = New System.Drawing.Size(94, 16)
        Me.PressureRadioButton.TabIndex = 0
        Me.PressureRadioButton.TabStop = True
        Me.PressureRadioButton.Text = "Pressure data"
        Me.PressureRadioButton.UseVisualStyleBackColor = True
        '
        'CombinationComboBox
        '
        Me.CombinationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CombinationComboBox.FormattingEnabled = True
        Me.CombinationComboBox.Location = New System.Drawing.Point(519, 23)
        Me.CombinationComboBox.Name = "CombinationComboBox"
        Me.CombinationComboBox.Size = New System.Drawing.Size(85, 20)
        Me.CombinationComboBox.TabIndex = 2
        '
        'CombinationLabel
        '
        Me.CombinationLabel.AutoSize = True
        CustomFormatter52.FormatPattern = ""
        Me.CombinationLabel.CustomFormatter = CustomFormatter52
        Me.CombinationLabel.Location = New System.Drawing.Point(506, 8)
        Me.CombinationLabel.Name = "CombinationLabel"
        Me.CombinationLabel.Size = New System.Drawing.Size(109, 12)
        Me.CombinationLabel.TabIndex = 1
        Me.CombinationLabel.Text = "Outdoor unit number"
        Me.CombinationLabel.Value = "Outdoor unit number"
        '
        'OutdoorModelSheet
        '
        Me.OutdoorModelSheet.AllowDragDropRange = False
        Me.OutdoorModelSheet.AllowDropDown = True
        Me.OutdoorModelSheet.Data = (CType(resources.GetObject("OutdoorModelSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData))
        Me.OutdoorModelSheet.Location = New System.Drawing.Point(5, IndoorMaxCount)
        Me.OutdoorModelSheet.Name = "OutdoorModelSheet"
        Me.OutdoorModelSheet.Size = New System.Drawing.Size(482, 103)
        Me.OutdoorModelSheet.SortEnabled = False
        Me.OutdoorModelSheet.SortKey = -1
        Me.OutdoorModelSheet.SortKeyCompare = ColumnCompare1
        Me.OutdoorModelSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.OutdoorModelSheet.TabIndex = 0
        '
        'RefrigerantSheet
        '
        Me.RefrigerantSheet.AllowDragDropRange = False
        Me.RefrigerantSheet.AllowDropDown = True
        Me.RefrigerantSheet.Data = (CType(resources.GetObject("RefrigerantSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData))
        Me.RefrigerantSheet.Location = New System.Drawing.Point(519, 74)
        Me.RefrigerantSheet.Name = "RefrigerantSheet"
        Me.RefrigerantSheet.Size = New System.Drawing.Size(358, 65)
        Me.RefrigerantSheet.SortEnabled = False
        Me.RefrigerantSheet.SortKey = -1
        Me.RefrigerantSheet.SortKeyCompare = ColumnCompare2
        Me.RefrigerantSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.RefrigerantSheet.TabIndex = 0
        '
        'OutdoorResultSheet
        '
        Me.OutdoorResultSheet.AllowDragDropRange = False
        Me.OutdoorResultSheet.AllowDropDown = True
        Me.OutdoorResultSheet.Data = (CType(resources.GetObject("OutdoorResultSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData))
        Me.OutdoorResultSheet.Location = New System.Drawing.Point(6, 173)
        Me.OutdoorResultSheet.Name = "OutdoorResultSheet"
        Me.OutdoorResultSheet.Size = New System.Drawing.Size(985, 478)
        Me.OutdoorResultSheet.SortEnabled = False
        Me.OutdoorResultSheet.SortKey = -1
        Me.OutdoorResultSheet.SortKeyCompare = ColumnCompare3
        Me.OutdoorResultSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.OutdoorResultSheet.TabIndex = 0
        '
        'OutdoorPlaceSheet
        '
        Me.OutdoorPlaceSheet.AllowDragDropRange = False
        Me.OutdoorPlaceSheet.AllowDropDown = True
        Me.OutdoorPlaceSheet.Data = (CType(resources.GetObject("OutdoorPlaceSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData))
        Me.OutdoorPlaceSheet.Location = New System.Drawing.Point(6, 14)
        Me.OutdoorPlaceSheet.Name = "OutdoorPlaceSheet"
        Me.OutdoorPlaceSheet.Size = New System.Drawing.Size(481, 45)
        Me.OutdoorPlaceSheet.SortEnabled = False
        Me.OutdoorPlaceSheet.SortKey = -1
        Me.OutdoorPlaceSheet.SortKeyCompare = ColumnCompare4
        Me.OutdoorPlaceSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.OutdoorPlaceSheet.TabIndex = 0
        '
        'IndoorTabPage
        '
        Me.IndoorTabPage.Controls.Add(Me.IndoorTesterTextBox)
        Me.IndoorTabPage.Controls.Add(Me.IndoorTestDateTimePicker)
        Me.IndoorTabPage.Controls.Add(Me.QuantityTextBox)
        Me.IndoorTabPage.Controls.Add(Me.IndoorTesterLabel)
        Me.IndoorTabPage.Controls.Add(Me.IndoorTestDateLabel)
        Me.IndoorTabPage.Controls.Add(Me.QuantityLabel)
        Me.IndoorTabPage.Controls.Add(Me.IndoorAutofillButton)
        Me.IndoorTabPage.Controls.Add(Me.IndoorJudgeSheet)
        Me.IndoorTabPage.Controls.Add(Me.IndoorResultSheet)
        Me.IndoorTabPage.Controls.Add(Me.IndoorModelSheet)
        Me.IndoorTabPage.Controls.Add(Me.TestModeGroupBox)
        Me.IndoorTabPage.Location = New System.Drawing.Point(4, 21)
        Me.IndoorTabPage.Name = "IndoorTabPage"
        Me.IndoorTabPage.Size = New System.Drawing.Size(1004, 650)
        Me.IndoorTabPage.TabIndex = 2
        Me.IndoorTabPage.Text = "Test result (Indoor)"
        Me.IndoorTabPage.UseVisualStyleBackColor = True
        '
        'IndoorTesterTextBox
        '
        Me.IndoorTesterTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CustomFormatter53.FormatPattern = ""
        Me.IndoorTesterTextBox.CustomFormatter = CustomFormatter53
        Me.IndoorTesterTextBox.Location = New System.Drawing.Point(626, 39)
        Me.IndoorTesterTextBox.Name = "IndoorTesterTextBox"
        Me.IndoorTesterTextBox.Size = New System.Drawing.Size(191, 19)
        Me.IndoorTesterTextBox.TabIndex = 10
        '
        'IndoorTestDateTimePicker
        '
        Me.IndoorTestDateTimePicker.Location = New System.Drawing.Point(626, 16)
        Me.IndoorTestDateTimePicker.Name = "IndoorTestDateTimePicker"
        Me.IndoorTestDateTimePicker.Size = New System.Drawing.Size(191, 19)
        Me.IndoorTestDateTimePicker.TabIndex = 9
        '
        'QuantityTextBox
        '
        Me.QuantityTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CustomFormatter54.FormatPattern = ""
        Me.QuantityTextBox.CustomFormatter = CustomFormatter54
        Me.QuantityTextBox.Location = New System.Drawing.Point(6, 36)
        Me.QuantityTextBox.Name = "QuantityTextBox"
        Me.QuantityTextBox.Size = New System.Drawing.Size(125, 19)
        Me.QuantityTextBox.TabIndex = 8
        Me.QuantityTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IndoorTesterLabel
        '
        Me.IndoorTesterLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.IndoorTesterLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CustomFormatter55.FormatPattern = ""
        Me.IndoorTesterLabel.CustomFormatter = CustomFormatter55
        Me.IndoorTesterLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IndoorTesterLabel.Location = New System.Drawing.Point(533, 36)
        Me.IndoorTesterLabel.Name = "IndoorTesterLabel"
        Me.IndoorTesterLabel.Size = New System.Drawing.Size(88, 23)
        Me.IndoorTesterLabel.TabIndex = 7
        Me.IndoorTesterLabel.Text = "Checker"
        Me.IndoorTesterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorTesterLabel.Value = "Checker"
        '
        'IndoorTestDateLabel
        '
        Me.IndoorTestDateLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.IndoorTestDateLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CustomFormatter56.FormatPattern = ""
        Me.IndoorTestDateLabel.CustomFormatter = CustomFormatter56
        Me.IndoorTestDateLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.IndoorTestDateLabel.Location = New System.Drawing.Point(533, 14)
        Me.IndoorTestDateLabel.Name = "IndoorTestDateLabel"
        Me.IndoorTestDateLabel.Size = New System.Drawing.Size(88, 23)
        Me.IndoorTestDateLabel.TabIndex = 7
        Me.IndoorTestDateLabel.Text = "Date"
        Me.IndoorTestDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IndoorTestDateLabel.Value = "Date"
        '
        'QuantityLabel
        '
        Me.QuantityLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.QuantityLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CustomFormatter57.FormatPattern = ""
        Me.QuantityLabel.CustomFormatter = CustomFormatter57
        Me.QuantityLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.QuantityLabel.Location = New System.Drawing.Point(6, 14)
        Me.QuantityLabel.Name = "QuantityLabel"
        Me.QuantityLabel.Size = New System.Drawing.Size(125, 23)
        Me.QuantityLabel.TabIndex = 7
        Me.QuantityLabel.Text = "Indoor units Qty"
        Me.QuantityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.QuantityLabel.Value = "Indoor units Qty"
        '
        'IndoorAutofillButton
        '
        Me.IndoorAutofillButton.Location = New System.Drawing.Point(11, 366)
        Me.IndoorAutofillButton.Name = "IndoorAutofillButton"
        Me.IndoorAutofillButton.Size = New System.Drawing.Size(123, 36)
        Me.IndoorAutofillButton.TabIndex = 6
        Me.IndoorAutofillButton.Text = "Auto fill to non measure item"
        Me.IndoorAutofillButton.UseVisualStyleBackColor = True
        '
        'IndoorJudgeSheet
        '
        Me.IndoorJudgeSheet.AllowDragDropRange = False
        Me.IndoorJudgeSheet.AllowDropDown = True
        Me.IndoorJudgeSheet.Data = CType(resources.GetObject("IndoorJudgeSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorJudgeSheet.Location = New System.Drawing.Point(150, 85)
        Me.IndoorJudgeSheet.Name = "IndoorJudgeSheet"
        Me.IndoorJudgeSheet.Size = New System.Drawing.Size(667, 144)
        Me.IndoorJudgeSheet.SortEnabled = False
        Me.IndoorJudgeSheet.SortKey = -1
        Me.IndoorJudgeSheet.SortKeyCompare = ColumnCompare5
        Me.IndoorJudgeSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.IndoorJudgeSheet.TabIndex = 4
        '
        'IndoorResultSheet
        '
        Me.IndoorResultSheet.AllowDragDropRange = False
        Me.IndoorResultSheet.AllowDropDown = True
        Me.IndoorResultSheet.Data = CType(resources.GetObject("IndoorResultSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorResultSheet.Location = New System.Drawing.Point(11, 425)
        Me.IndoorResultSheet.Name = "IndoorResultSheet"
        Me.IndoorResultSheet.Size = New System.Drawing.Size(988, 220)
        Me.IndoorResultSheet.SortEnabled = False
        Me.IndoorResultSheet.SortKey = -1
        Me.IndoorResultSheet.SortKeyCompare = ColumnCompare6
        Me.IndoorResultSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.IndoorResultSheet.TabIndex = 3
        '
        'IndoorModelSheet
        '
        Me.IndoorModelSheet.AllowDragDropRange = False
        Me.IndoorModelSheet.AllowDropDown = True
        Me.IndoorModelSheet.Data = CType(resources.GetObject("IndoorModelSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.IndoorModelSheet.Location = New System.Drawing.Point(150, 235)
        Me.IndoorModelSheet.Name = "IndoorModelSheet"
        Me.IndoorModelSheet.Size = New System.Drawing.Size(667, 167)
        Me.IndoorModelSheet.SortEnabled = False
        Me.IndoorModelSheet.SortKey = -1
        Me.IndoorModelSheet.SortKeyCompare = ColumnCompare7
        Me.IndoorModelSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.IndoorModelSheet.TabIndex = 3
        '
        'TestModeGroupBox
        '
        Me.TestModeGroupBox.Controls.Add(Me.HeatingRadioButton)
        Me.TestModeGroupBox.Controls.Add(Me.CoolingRadioButton)
        Me.TestModeGroupBox.Controls.Add(Me.RefrigerantComboBox)
        Me.TestModeGroupBox.Controls.Add(Me.ModelTypeComboBox)
        Me.TestModeGroupBox.Controls.Add(Me.RefrigerantLabel)
        Me.TestModeGroupBox.Controls.Add(Me.ModelTypeLabel)
        Me.TestModeGroupBox.Location = New System.Drawing.Point(150, 8)
        Me.TestModeGroupBox.Name = "TestModeGroupBox"
        Me.TestModeGroupBox.Size = New System.Drawing.Size(364, 66)
        Me.TestModeGroupBox.TabIndex = 2
        Me.TestModeGroupBox.TabStop = False
        Me.TestModeGroupBox.Text = "Test mode select"
        '
        'HeatingRadioButton
        '
        Me.HeatingRadioButton.AutoSize = True
        Me.HeatingRadioButton.Location = New System.Drawing.Point(262, 39)
        Me.HeatingRadioButton.Name = "HeatingRadioButton"
        Me.HeatingRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.HeatingRadioButton.TabIndex = 2
        Me.HeatingRadioButton.TabStop = True
        Me.HeatingRadioButton.Text = "Heat"
        Me.HeatingRadioButton.UseVisualStyleBackColor = True
        '
        'CoolingRadioButton
        '
        Me.CoolingRadioButton.AutoSize = True
        Me.CoolingRadioButton.Location = New System.Drawing.Point(262, 18)
        Me.CoolingRadioButton.Name = "CoolingRadioButton"
        Me.CoolingRadioButton.Size = New System.Drawing.Size(46, 16)
        Me.CoolingRadioButton.TabIndex = 2
        Me.CoolingRadioButton.TabStop = True
        Me.CoolingRadioButton.Text = "Cool"
        Me.CoolingRadioButton.UseVisualStyleBackColor = True
        '
        'RefrigerantComboBox
        '
        Me.RefrigerantComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RefrigerantComboBox.FormattingEnabled = True
        Me.RefrigerantComboBox.Location = New System.Drawing.Point(111, 40)
        Me.RefrigerantComboBox.Name = "RefrigerantComboBox"
        Me.RefrigerantComboBox.Size = New System.Drawing.Size(139, 20)
        Me.RefrigerantComboBox.TabIndex = 1
        '
        'ModelTypeComboBox
        '
        Me.ModelTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModelTypeComboBox.FormattingEnabled = True
        Me.ModelTypeComboBox.Location = New System.Drawing.Point(111, 17)
        Me.ModelTypeComboBox.Name = "ModelTypeComboBox"
        Me.ModelTypeComboBox.Size = New System.Drawing.Size(139, 20)
        Me.ModelTypeComboBox.TabIndex = 1
        '
        'RefrigerantLabel
        '
        Me.RefrigerantLabel.AutoSize = True
        CustomFormatter58.FormatPattern = ""
        Me.RefrigerantLabel.CustomFormatter = CustomFormatter58
        Me.RefrigerantLabel.Location = New System.Drawing.Point(16, 43)
        Me.RefrigerantLabel.Name = "RefrigerantLabel"
        Me.RefrigerantLabel.Size = New System.Drawing.Size(62, 12)
        Me.RefrigerantLabel.TabIndex = 0
        Me.RefrigerantLabel.Text = "Refrigerant"
        Me.RefrigerantLabel.Value = "Refrigerant"
        '
        'ModelTypeLabel
        '
        Me.ModelTypeLabel.AutoSize = True
        CustomFormatter59.FormatPattern = ""
        Me.ModelTypeLabel.CustomFormatter = CustomFormatter59
        Me.ModelTypeLabel.Location = New System.Drawing.Point(16, 20)
        Me.ModelTypeLabel.Name = "ModelTypeLabel"
        Me.ModelTypeLabel.Size = New System.Drawing.Size(61, 12)
        Me.ModelTypeLabel.TabIndex = 0
        Me.ModelTypeLabel.Text = "Model type"
        Me.ModelTypeLabel.Value = "Model type"
        '
        'DisplayTabPage
        '
        Me.DisplayTabPage.Controls.Add(Me.ChartGroupBox)
        Me.DisplayTabPage.Controls.Add(Me.PreviewGroupBox)
        Me.DisplayTabPage.Controls.Add(Me.DisplaySheet)
        Me.DisplayTabPage.Location = New System.Drawing.Point(4, 21)
        Me.DisplayTabPage.Name = "DisplayTabPage"
        Me.DisplayTabPage.Size = New System.Drawing.Size(1004, 650)
        Me.DisplayTabPage.TabIndex = 3
        Me.DisplayTabPage.Text = "Display Data attachment"
        Me.DisplayTabPage.UseVisualStyleBackColor = True
        '
        'ChartGroupBox
        '
        Me.ChartGroupBox.Controls.Add(Me.ChartTableLayoutPanel)
        Me.ChartGroupBox.Location = New System.Drawing.Point(578, 14)
        Me.ChartGroupBox.Name = "ChartGroupBox"
        Me.ChartGroupBox.Size = New System.Drawing.Size(410, 644)
        Me.ChartGroupBox.TabIndex = 4
        Me.ChartGroupBox.TabStop = False
        Me.ChartGroupBox.Text = "Graph select (Max 6)"
        '
        'ChartTableLayoutPanel
        '
        Me.ChartTableLayoutPanel.ColumnCount = 2
        Me.ChartTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ChartTableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ChartTableLayoutPanel.Controls.Add(Me.Follower3Sheet, 1, 1)
        Me.ChartTableLayoutPanel.Controls.Add(Me.Follower1Sheet, 0, 1)
        Me.ChartTableLayoutPanel.Controls.Add(Me.Follower2Sheet, 1, 0)
        Me.ChartTableLayoutPanel.Controls.Add(Me.HeaderSheet, 0, 0)
        Me.ChartTableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartTableLayoutPanel.Location = New System.Drawing.Point(3, 15)
        Me.ChartTableLayoutPanel.Name = "ChartTableLayoutPanel"
        Me.ChartTableLayoutPanel.Padding = New System.Windows.Forms.Padding(2)
        Me.ChartTableLayoutPanel.RowCount = 2
        Me.ChartTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ChartTableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ChartTableLayoutPanel.Size = New System.Drawing.Size(404, 626)
        Me.ChartTableLayoutPanel.TabIndex = 0
        '
        'Follower3Sheet
        '
        Me.Follower3Sheet.AllowDragDropRange = False
        Me.Follower3Sheet.AllowDropDown = True
        Me.Follower3Sheet.Data = CType(resources.GetObject("Follower3Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower3Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Follower3Sheet.Location = New System.Drawing.Point(205, 316)
        Me.Follower3Sheet.Name = "Follower3Sheet"
        Me.Follower3Sheet.Size = New System.Drawing.Size(194, 305)
        Me.Follower3Sheet.SortEnabled = False
        Me.Follower3Sheet.SortKey = -1
        Me.Follower3Sheet.SortKeyCompare = ColumnCompare8
        Me.Follower3Sheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.Follower3Sheet.TabIndex = 6
        '
        'Follower1Sheet
        '
        Me.Follower1Sheet.AllowDragDropRange = False
        Me.Follower1Sheet.AllowDropDown = True
        Me.Follower1Sheet.Data = CType(resources.GetObject("Follower1Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower1Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Follower1Sheet.Location = New System.Drawing.Point(5, 316)
        Me.Follower1Sheet.Name = "Follower1Sheet"
        Me.Follower1Sheet.Size = New System.Drawing.Size(194, 305)
        Me.Follower1Sheet.SortEnabled = False
        Me.Follower1Sheet.SortKey = -1
        Me.Follower1Sheet.SortKeyCompare = ColumnCompare9
        Me.Follower1Sheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.Follower1Sheet.TabIndex = 5
        '
        'Follower2Sheet
        '
        Me.Follower2Sheet.AllowDragDropRange = False
        Me.Follower2Sheet.AllowDropDown = True
        Me.Follower2Sheet.Data = CType(resources.GetObject("Follower2Sheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.Follower2Sheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Follower2Sheet.Location = New System.Drawing.Point(205, 5)
        Me.Follower2Sheet.Name = "Follower2Sheet"
        Me.Follower2Sheet.Size = New System.Drawing.Size(194, 305)
        Me.Follower2Sheet.SortEnabled = False
        Me.Follower2Sheet.SortKey = -1
        Me.Follower2Sheet.SortKeyCompare = ColumnCompare10
        Me.Follower2Sheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.Follower2Sheet.TabIndex = 4
        '
        'HeaderSheet
        '
        Me.HeaderSheet.AllowDragDropRange = False
        Me.HeaderSheet.AllowDropDown = True
        Me.HeaderSheet.Data = CType(resources.GetObject("HeaderSheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.HeaderSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderSheet.Location = New System.Drawing.Point(5, 5)
        Me.HeaderSheet.Name = "HeaderSheet"
        Me.HeaderSheet.Size = New System.Drawing.Size(194, 305)
        Me.HeaderSheet.SortEnabled = False
        Me.HeaderSheet.SortKey = -1
        Me.HeaderSheet.SortKeyCompare = ColumnCompare11
        Me.HeaderSheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.HeaderSheet.TabIndex = 3
        '
        'PreviewGroupBox
        '
        Me.PreviewGroupBox.Controls.Add(Me.PreviewPictureBox)
        Me.PreviewGroupBox.Location = New System.Drawing.Point(6, 248)
        Me.PreviewGroupBox.Name = "PreviewGroupBox"
        Me.PreviewGroupBox.Padding = New System.Windows.Forms.Padding(6)
        Me.PreviewGroupBox.Size = New System.Drawing.Size(549, 407)
        Me.PreviewGroupBox.TabIndex = 2
        Me.PreviewGroupBox.TabStop = False
        Me.PreviewGroupBox.Text = "Preview"
        '
        'PreviewPictureBox
        '
        Me.PreviewPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PreviewPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewPictureBox.Location = New System.Drawing.Point(6, 18)
        Me.PreviewPictureBox.Name = "PreviewPictureBox"
        Me.PreviewPictureBox.Size = New System.Drawing.Size(537, 383)
        Me.PreviewPictureBox.TabIndex = 0
        Me.PreviewPictureBox.TabStop = False
        '
        'DisplaySheet
        '
        Me.DisplaySheet.AllowDragDropRange = False
        Me.DisplaySheet.AllowDropDown = True
        Me.DisplaySheet.Data = CType(resources.GetObject("DisplaySheet.Data"), GrapeCity.Win.ElTabelleSheet.SheetData)
        Me.DisplaySheet.Location = New System.Drawing.Point(6, 14)
        Me.DisplaySheet.Name = "DisplaySheet"
        Me.DisplaySheet.Size = New System.Drawing.Size(556, 197)
        Me.DisplaySheet.SortEnabled = False
        Me.DisplaySheet.SortKey = -1
        Me.DisplaySheet.SortKeyCompare = ColumnCompare12
        Me.DisplaySheet.SortKeyOrder = CType(0, GrapeCity.Win.ElTabelleSheet.SortOrder)
        Me.DisplaySheet.TabIndex = 1
        '
        'ReportIndormationFlowLayoutPanel
        '
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.ReportNoLabel)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.ReportNoTextBox)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.ProjectLabel)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.ProjectTextBox)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.SystemLabel)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.SystemTextBox)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.DateLabel)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.StartDateTextBox)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.BetweenLabel)
        Me.ReportIndormationFlowLayoutPanel.Controls.Add(Me.FinalDateTextBox)
        Me.ReportIndormationFlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReportIndormationFlowLayoutPanel.Location = New System.Drawing.Point(3, 3)
        Me.ReportIndormationFlowLayoutPanel.Name = "ReportIndormationFlowLayoutPanel"
        Me.ReportIndormationFlowLayoutPanel.Size = New System.Drawing.Size(1012, 24)
        Me.ReportIndormationFlowLayoutPanel.TabIndex = 0
        '
        'ReportNoLabel
        '
        Me.ReportNoLabel.AutoSize = True
        CustomFormatter60.FormatPattern = ""
        Me.ReportNoLabel.CustomFormatter = CustomFormatter60
        Me.ReportNoLabel.ForeColor = System.Drawing.Color.Red
        Me.ReportNoLabel.Location = New System.Drawing.Point(3, 5)
        Me.ReportNoLabel.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.ReportNoLabel.Name = "ReportNoLabel"
        Me.ReportNoLabel.Size = New System.Drawing.Size(57, 12)
        Me.ReportNoLabel.TabIndex = 0
        Me.ReportNoLabel.Text = "Report No"
        Me.ReportNoLabel.Value = "Report No"
        '
        'ReportNoTextBox
        '
        Me.ReportNoTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ReportNoTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter61.FormatPattern = ""
        Me.ReportNoTextBox.CustomFormatter = CustomFormatter61
        Me.ReportNoTextBox.Location = New System.Drawing.Point(63, 5)
        Me.ReportNoTextBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.ReportNoTextBox.Name = "ReportNoTextBox"
        Me.ReportNoTextBox.ReadOnly = True
        Me.ReportNoTextBox.Size = New System.Drawing.Size(37, 12)
        Me.ReportNoTextBox.TabIndex = 1
        '
        'ProjectLabel
        '
        Me.ProjectLabel.AutoSize = True
        CustomFormatter62.FormatPattern = ""
        Me.ProjectLabel.CustomFormatter = CustomFormatter62
        Me.ProjectLabel.Location = New System.Drawing.Point(106, 5)
        Me.ProjectLabel.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.ProjectLabel.Name = "ProjectLabel"
        Me.ProjectLabel.Size = New System.Drawing.Size(67, 12)
        Me.ProjectLabel.TabIndex = 2
        Me.ProjectLabel.Text = "Project/Site"
        Me.ProjectLabel.Value = "Project/Site"
        '
        'ProjectTextBox
        '
        Me.ProjectTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProjectTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter63.FormatPattern = ""
        Me.ProjectTextBox.CustomFormatter = CustomFormatter63
        Me.ProjectTextBox.Location = New System.Drawing.Point(176, 5)
        Me.ProjectTextBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.ProjectTextBox.Name = "ProjectTextBox"
        Me.ProjectTextBox.ReadOnly = True
        Me.ProjectTextBox.Size = New System.Drawing.Size(197, 12)
        Me.ProjectTextBox.TabIndex = 4
        '
        'SystemLabel
        '
        Me.SystemLabel.AutoSize = True
        CustomFormatter64.FormatPattern = ""
        Me.SystemLabel.CustomFormatter = CustomFormatter64
        Me.SystemLabel.Location = New System.Drawing.Point(379, 5)
        Me.SystemLabel.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.SystemLabel.Name = "SystemLabel"
        Me.SystemLabel.Size = New System.Drawing.Size(43, 12)
        Me.SystemLabel.TabIndex = 5
        Me.SystemLabel.Text = "System"
        Me.SystemLabel.Value = "System"
        '
        'SystemTextBox
        '
        Me.SystemTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SystemTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter65.FormatPattern = ""
        Me.SystemTextBox.CustomFormatter = CustomFormatter65
        Me.SystemTextBox.Location = New System.Drawing.Point(425, 5)
        Me.SystemTextBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.SystemTextBox.Name = "SystemTextBox"
        Me.SystemTextBox.ReadOnly = True
        Me.SystemTextBox.Size = New System.Drawing.Size(197, 12)
        Me.SystemTextBox.TabIndex = 6
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        CustomFormatter66.FormatPattern = ""
        Me.DateLabel.CustomFormatter = CustomFormatter66
        Me.DateLabel.Location = New System.Drawing.Point(628, 5)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(27, 12)
        Me.DateLabel.TabIndex = 7
        Me.DateLabel.Text = "date"
        Me.DateLabel.Value = "date"
        '
        'StartDateTextBox
        '
        Me.StartDateTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StartDateTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter67.FormatPattern = ""
        Me.StartDateTextBox.CustomFormatter = CustomFormatter67
        Me.StartDateTextBox.Location = New System.Drawing.Point(658, 5)
        Me.StartDateTextBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.StartDateTextBox.Name = "StartDateTextBox"
        Me.StartDateTextBox.ReadOnly = True
        Me.StartDateTextBox.Size = New System.Drawing.Size(100, 12)
        Me.StartDateTextBox.TabIndex = 8
        '
        'BetweenLabel
        '
        Me.BetweenLabel.AutoSize = True
        CustomFormatter68.FormatPattern = ""
        Me.BetweenLabel.CustomFormatter = CustomFormatter68
        Me.BetweenLabel.Location = New System.Drawing.Point(764, 5)
        Me.BetweenLabel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.BetweenLabel.Name = "BetweenLabel"
        Me.BetweenLabel.Size = New System.Drawing.Size(18, 12)
        Me.BetweenLabel.TabIndex = 9
        Me.BetweenLabel.Text = "To"
        Me.BetweenLabel.Value = "To"
        '
        'FinalDateTextBox
        '
        Me.FinalDateTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FinalDateTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        CustomFormatter69.FormatPattern = ""
        Me.FinalDateTextBox.CustomFormatter = CustomFormatter69
        Me.FinalDateTextBox.Location = New System.Drawing.Point(788, 5)
        Me.FinalDateTextBox.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.FinalDateTextBox.Name = "FinalDateTextBox"
        Me.FinalDateTextBox.ReadOnly = True
        Me.FinalDateTextBox.Size = New System.Drawing.Size(100, 12)
        Me.FinalDateTextBox.TabIndex = 0
        '
        'MasterMenuStrip
        '
        Me.MasterMenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MasterMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.RepoortToolStripMenuItem, Me.RefrigerantToolStripMenuItem, Me.MenuToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MasterMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MasterMenuStrip.Name = "MasterMenuStrip"
        Me.MasterMenuStrip.Size = New System.Drawing.Size(1018, 24)
        Me.MasterMenuStrip.TabIndex = 0
        Me.MasterMenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilePrintToolStripMenuItem, Me.ToolStripSeparator1, Me.FileExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FilePrintToolStripMenuItem
        '
        Me.FilePrintToolStripMenuItem.Name = "FilePrintToolStripMenuItem"
        Me.FilePrintToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.FilePrintToolStripMenuItem.Text = "&Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(96, 6)
        '
        'FileExitToolStripMenuItem
        '
        Me.FileExitToolStripMenuItem.Name = "FileExitToolStripMenuItem"
        Me.FileExitToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.FileExitToolStripMenuItem.Text = "&Exit"
        '
        'RepoortToolStripMenuItem
        '
        Me.RepoortToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportCreateToolStripMenuItem, Me.ReportRegistrationToolStripMenuItem, Me.ReportRetrievalToolStripMenuItem})
        Me.RepoortToolStripMenuItem.Name = "RepoortToolStripMenuItem"
        Me.RepoortToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.RepoortToolStripMenuItem.Text = "&Test report"
        '
        'ReportCreateToolStripMenuItem
        '
        Me.ReportCreateToolStripMenuItem.Name = "ReportCreateToolStripMenuItem"
        Me.ReportCreateToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ReportCreateToolStripMenuItem.Text = "&New report"
        '
        'ReportRegistrationToolStripMenuItem
        '
        Me.ReportRegistrationToolStripMenuItem.Name = "ReportRegistrationToolStripMenuItem"
        Me.ReportRegistrationToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ReportRegistrationToolStripMenuItem.Text = "&Registration / modify"
        '
        'ReportRetrievalToolStripMenuItem
        '
        Me.ReportRetrievalToolStripMenuItem.Name = "ReportRetrievalToolStripMenuItem"
        Me.ReportRetrievalToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ReportRetrievalToolStripMenuItem.Text = "R&etrieval / delete"
        '
        'RefrigerantToolStripMenuItem
        '
        Me.RefrigerantToolStripMenuItem.Name = "RefrigerantToolStripMenuItem"
        Me.RefrigerantToolStripMenuItem.Size = New System.Drawing.Size(182, 20)
        Me.RefrigerantToolStripMenuItem.Text = "&Refrigerant amount calculation"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSelectModelToolStripMenuItem})
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.MenuToolStripMenuItem.Text = "&Menu"
        '
        'MenuSelectModelToolStripMenuItem
        '
        Me.MenuSelectModelToolStripMenuItem.Name = "MenuSelectModelToolStripMenuItem"
        Me.MenuSelectModelToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.MenuSelectModelToolStripMenuItem.Text = "Select Model"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpAboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpAboutToolStripMenuItem
        '
        Me.HelpAboutToolStripMenuItem.Name = "HelpAboutToolStripMenuItem"
        Me.HelpAboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.HelpAboutToolStripMenuItem.Text = "&About"
        '
        'ReportProjectDialog
        '
        Me.ClientSize = New System.Drawing.Size(1018, 731)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MasterMenuStrip
        Me.MaximizeBox = False
        Me.Name = "ReportProjectDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report for Test operation"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.MainTabControl.ResumeLayout(False)
        Me.ProjectTabPage.ResumeLayout(False)
        Me.ProjectTabPage.PerformLayout()
        Me.ProposalGroupBox.ResumeLayout(False)
        Me.ProposalGroupBox.PerformLayout()
        Me.TestResultGroupBox.ResumeLayout(False)
        Me.TestResultGroupBox.PerformLayout()
        Me.TesterGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TesterAddressFlowLayoutPanel.ResumeLayout(False)
        Me.TesterAddressFlowLayoutPanel.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.ClientGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.CustomerAddressFlowLayoutPanel.ResumeLayout(False)
        Me.CustomerAddressFlowLayoutPanel.PerformLayout()
        Me.FileGroupBox.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ProjectInformationTableLayoutPanel.ResumeLayout(False)
        Me.ProjectInformationTableLayoutPanel.PerformLayout()
        Me.ProjectDateRangePanel.ResumeLayout(False)
        Me.ProjectDateRangePanel.PerformLayout()
        Me.OutdoorTabPage.ResumeLayout(False)
        Me.OutdoorTabPage.PerformLayout()
        Me.RetrieveGroupBox.ResumeLayout(False)
        Me.RetrieveGroupBox.PerformLayout()
        CType(Me.OutdoorModelSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RefrigerantSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorResultSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutdoorPlaceSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndoorTabPage.ResumeLayout(False)
        Me.IndoorTabPage.PerformLayout()
        CType(Me.IndoorJudgeSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorResultSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IndoorModelSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TestModeGroupBox.ResumeLayout(False)
        Me.TestModeGroupBox.PerformLayout()
        Me.DisplayTabPage.ResumeLayout(False)
        Me.ChartGroupBox.ResumeLayout(False)
        Me.ChartTableLayoutPanel.ResumeLayout(False)
        CType(Me.Follower3Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Follower1Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Follower2Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeaderSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PreviewGroupBox.ResumeLayout(False)
        CType(Me.PreviewPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DisplaySheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ReportIndormationFlowLayoutPanel.ResumeLayout(False)
        Me.ReportIndormationFlowLayoutPanel.PerformLayout()
        Me.MasterMenuStrip.ResumeLayout(False)
        Me.MasterMenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
