namespace PLC
{
    partial class MainPlcEditor
    {
        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.mainLayout = new System.Windows.Forms.TableLayoutPanel();
            this.fraCommandBar = new System.Windows.Forms.Panel();
            this.dgrLayout = new System.Windows.Forms.TableLayoutPanel();
            this.libBrowser = new Nevron.Diagram.WinForm.NLibraryBrowser();
            this.diagramLayoutPanel = new System.Windows.Forms.TableLayoutPanel();
            this.drwgView = new Nevron.Diagram.WinForm.NDrawingView();
            this.flxLayoutPanel = new System.Windows.Forms.TableLayoutPanel();
            this.flxLayoutCommonPanel = new System.Windows.Forms.TableLayoutPanel();
            this.fraDashboard = new Nevron.UI.WinForm.Controls.NGroupBox();
            this.flxPLCInfo = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.fraVersions = new System.Windows.Forms.GroupBox();
            this.flxVersions = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.fraPlcStatus = new System.Windows.Forms.GroupBox();
            this.flxLayoutplStatus = new System.Windows.Forms.FlowLayoutPanel();
            this.chkPlcEnabled = new System.Windows.Forms.CheckBox();
            this.lblPlcCodeStatus = new System.Windows.Forms.Label();
            this.fraLine = new System.Windows.Forms.Panel();
            this.lblCodeInDevice = new System.Windows.Forms.Label();
            this.fraParam = new System.Windows.Forms.GroupBox();
            this.flxParametersInfo = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.fraErrorList = new System.Windows.Forms.GroupBox();
            this.flexErrors = new C1.Win.C1FlexGrid.C1FlexGrid();
            this.libDoc = new Nevron.Diagram.NLibraryDocument();
            this.dgmCommBarsManager = new Nevron.Diagram.WinForm.Commands.NDiagramCommandBarsManager(this.components);
            this.dgrStatusBar = new Nevron.Diagram.WinForm.NDiagramStatusBar();
            ((System.ComponentModel.ISupportInitialize)(this.flxPLCInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.flxVersions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.flxParametersInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.flexErrors)).BeginInit();
            this.mainLayout.SuspendLayout();
            this.dgrLayout.SuspendLayout();
            this.diagramLayoutPanel.SuspendLayout();
            this.flxLayoutPanel.SuspendLayout();
            this.flxLayoutCommonPanel.SuspendLayout();
            this.fraDashboard.SuspendLayout();
            this.fraVersions.SuspendLayout();
            this.fraPlcStatus.SuspendLayout();
            this.flxLayoutplStatus.SuspendLayout();
            this.fraParam.SuspendLayout();
            this.fraErrorList.SuspendLayout();
            this.SuspendLayout();
            // 
            // mainLayout
            // 
            this.mainLayout.ColumnCount = 1;
            this.mainLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.mainLayout.Controls.Add(this.fraCommandBar, 0, 0);
            this.mainLayout.Controls.Add(this.dgrLayout, 0, 1);
            this.mainLayout.Dock = System.Windows.Forms.DockStyle.Fill;
            this.mainLayout.Location = new System.Drawing.Point(0, 0);
            this.mainLayout.Margin = new System.Windows.Forms.Padding(0);
            this.mainLayout.Name = "mainLayout";
            this.mainLayout.RowCount = 2;
            this.mainLayout.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52F));
            this.mainLayout.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.mainLayout.Size = new System.Drawing.Size(1184, 739);
            this.mainLayout.TabIndex = 0;
            // 
            // fraCommandBar
            // 
            this.fraCommandBar.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraCommandBar.Margin = new System.Windows.Forms.Padding(0);
            this.fraCommandBar.Name = "fraCommandBar";
            this.fraCommandBar.TabIndex = 0;
            // 
            // dgrLayout
            // 
            this.dgrLayout.ColumnCount = 3;
            this.dgrLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170F));
            this.dgrLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.dgrLayout.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 330F));
            this.dgrLayout.Controls.Add(this.libBrowser, 0, 0);
            this.dgrLayout.Controls.Add(this.diagramLayoutPanel, 1, 0);
            this.dgrLayout.Controls.Add(this.flxLayoutPanel, 2, 0);
            this.dgrLayout.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgrLayout.Margin = new System.Windows.Forms.Padding(0);
            this.dgrLayout.Name = "dgrLayout";
            this.dgrLayout.RowCount = 1;
            this.dgrLayout.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.dgrLayout.TabIndex = 1;
            // 
            // libBrowser
            // 
            this.libBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.libBrowser.Name = "libBrowser";
            this.libBrowser.TabIndex = 0;
            // 
            // diagramLayoutPanel
            // 
            this.diagramLayoutPanel.ColumnCount = 1;
            this.diagramLayoutPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.diagramLayoutPanel.Controls.Add(this.drwgView, 0, 0);
            this.diagramLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.diagramLayoutPanel.Margin = new System.Windows.Forms.Padding(0);
            this.diagramLayoutPanel.Name = "diagramLayoutPanel";
            this.diagramLayoutPanel.RowCount = 1;
            this.diagramLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.diagramLayoutPanel.TabIndex = 1;
            // 
            // drwgView
            // 
            this.drwgView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.drwgView.Name = "drwgView";
            this.drwgView.TabIndex = 0;
            // 
            // flxLayoutPanel
            // 
            this.flxLayoutPanel.ColumnCount = 1;
            this.flxLayoutPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.flxLayoutPanel.Controls.Add(this.flxLayoutCommonPanel, 0, 0);
            this.flxLayoutPanel.Controls.Add(this.fraPlcStatus, 0, 1);
            this.flxLayoutPanel.Controls.Add(this.fraParam, 0, 2);
            this.flxLayoutPanel.Controls.Add(this.fraErrorList, 0, 3);
            this.flxLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flxLayoutPanel.Margin = new System.Windows.Forms.Padding(0);
            this.flxLayoutPanel.Name = "flxLayoutPanel";
            this.flxLayoutPanel.RowCount = 4;
            this.flxLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize));
            this.flxLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize));
            this.flxLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.flxLayoutPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.flxLayoutPanel.TabIndex = 2;
            // 
            // flxLayoutCommonPanel
            // 
            this.flxLayoutCommonPanel.AutoSize = true;
            this.flxLayoutCommonPanel.ColumnCount = 1;
            this.flxLayoutCommonPanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.flxLayoutCommonPanel.Controls.Add(this.fraDashboard, 0, 0);
            this.flxLayoutCommonPanel.Controls.Add(this.fraVersions, 0, 1);
            this.flxLayoutCommonPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flxLayoutCommonPanel.Margin = new System.Windows.Forms.Padding(0);
            this.flxLayoutCommonPanel.Name = "flxLayoutCommonPanel";
            this.flxLayoutCommonPanel.RowCount = 2;
            this.flxLayoutCommonPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize));
            this.flxLayoutCommonPanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize));
            this.flxLayoutCommonPanel.TabIndex = 0;
            this.flxLayoutCommonPanel.Resize += new System.EventHandler(this.tableLayoutPanel1_Resize);
            // 
            // fraDashboard
            // 
            this.fraDashboard.Controls.Add(this.flxPLCInfo);
            this.fraDashboard.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraDashboard.Name = "fraDashboard";
            this.fraDashboard.Size = new System.Drawing.Size(324, 170);
            this.fraDashboard.TabIndex = 0;
            this.fraDashboard.TabStop = false;
            this.fraDashboard.Text = "Dashboard";
            // 
            // flxPLCInfo
            // 
            this.flxPLCInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flxPLCInfo.Name = "flxPLCInfo";
            this.flxPLCInfo.TabIndex = 0;
            // 
            // fraVersions
            // 
            this.fraVersions.Controls.Add(this.flxVersions);
            this.fraVersions.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraVersions.Name = "fraVersions";
            this.fraVersions.Size = new System.Drawing.Size(324, 90);
            this.fraVersions.TabIndex = 1;
            this.fraVersions.TabStop = false;
            this.fraVersions.Text = "Versions";
            // 
            // flxVersions
            // 
            this.flxVersions.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flxVersions.Name = "flxVersions";
            this.flxVersions.TabIndex = 0;
            // 
            // fraPlcStatus
            // 
            this.fraPlcStatus.AutoSize = true;
            this.fraPlcStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.fraPlcStatus.Controls.Add(this.flxLayoutplStatus);
            this.fraPlcStatus.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraPlcStatus.Name = "fraPlcStatus";
            this.fraPlcStatus.TabIndex = 1;
            this.fraPlcStatus.TabStop = false;
            this.fraPlcStatus.Text = "PLC status";
            // 
            // flxLayoutplStatus
            // 
            this.flxLayoutplStatus.AutoSize = true;
            this.flxLayoutplStatus.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.flxLayoutplStatus.Controls.Add(this.chkPlcEnabled);
            this.flxLayoutplStatus.Controls.Add(this.lblPlcCodeStatus);
            this.flxLayoutplStatus.Controls.Add(this.fraLine);
            this.flxLayoutplStatus.Controls.Add(this.lblCodeInDevice);
            this.flxLayoutplStatus.Dock = System.Windows.Forms.DockStyle.Top;
            this.flxLayoutplStatus.FlowDirection = System.Windows.Forms.FlowDirection.TopDown;
            this.flxLayoutplStatus.Name = "flxLayoutplStatus";
            this.flxLayoutplStatus.TabIndex = 0;
            this.flxLayoutplStatus.WrapContents = false;
            // 
            // chkPlcEnabled
            // 
            this.chkPlcEnabled.AutoSize = true;
            this.chkPlcEnabled.Name = "chkPlcEnabled";
            this.chkPlcEnabled.TabIndex = 0;
            this.chkPlcEnabled.Text = "PLC enabled";
            this.chkPlcEnabled.CheckStateChanged += new System.EventHandler(this.chkPlcEnabled_CheckStateChanged);
            // 
            // lblPlcCodeStatus
            // 
            this.lblPlcCodeStatus.AutoSize = true;
            this.lblPlcCodeStatus.Name = "lblPlcCodeStatus";
            this.lblPlcCodeStatus.TabIndex = 1;
            // 
            // fraLine
            // 
            this.fraLine.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.fraLine.Name = "fraLine";
            this.fraLine.Size = new System.Drawing.Size(300, 2);
            this.fraLine.TabIndex = 2;
            // 
            // lblCodeInDevice
            // 
            this.lblCodeInDevice.AutoSize = true;
            this.lblCodeInDevice.Name = "lblCodeInDevice";
            this.lblCodeInDevice.TabIndex = 3;
            // 
            // fraParam
            // 
            this.fraParam.Controls.Add(this.flxParametersInfo);
            this.fraParam.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraParam.Name = "fraParam";
            this.fraParam.TabIndex = 2;
            this.fraParam.TabStop = false;
            this.fraParam.Text = "Parameters";
            // 
            // flxParametersInfo
            // 
            this.flxParametersInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flxParametersInfo.Name = "flxParametersInfo";
            this.flxParametersInfo.TabIndex = 0;
            this.flxParametersInfo.BeforeEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this.flxParametersInfo_BeforeEdit);
            this.flxParametersInfo.CellButtonClick += new C1.Win.C1FlexGrid.RowColEventHandler(this.flxParametersInfo_CellButtonClick);
            // 
            // fraErrorList
            // 
            this.fraErrorList.Controls.Add(this.flexErrors);
            this.fraErrorList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fraErrorList.Name = "fraErrorList";
            this.fraErrorList.TabIndex = 3;
            this.fraErrorList.TabStop = false;
            this.fraErrorList.Text = "Errors";
            // 
            // flexErrors
            // 
            this.flexErrors.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flexErrors.Name = "flexErrors";
            this.flexErrors.TabIndex = 0;
            // 
            // dgmCommBarsManager
            // 
            this.dgmCommBarsManager.ParentControl = this.fraCommandBar;
            this.dgmCommBarsManager.View = this.drwgView;
            // 
            // dgrStatusBar
            // 
            this.dgrStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.dgrStatusBar.Name = "dgrStatusBar";
            this.dgrStatusBar.TabIndex = 1;
            // 
            // MainPlcEditor
            // 
            this.ClientSize = new System.Drawing.Size(1184, 761);
            this.Controls.Add(this.mainLayout);
            this.Controls.Add(this.dgrStatusBar);
            this.Name = "MainPlcEditor";
            this.Text = "PLC Editor";
            this.Load += new System.EventHandler(this.MainPlcEditor_FormLoad);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainPlcEditor_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MainPlcEditor_FormClosed);
            ((System.ComponentModel.ISupportInitialize)(this.flxPLCInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.flxVersions)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.flxParametersInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.flexErrors)).EndInit();
            this.mainLayout.ResumeLayout(false);
            this.dgrLayout.ResumeLayout(false);
            this.diagramLayoutPanel.ResumeLayout(false);
            this.flxLayoutPanel.ResumeLayout(false);
            this.flxLayoutPanel.PerformLayout();
            this.flxLayoutCommonPanel.ResumeLayout(false);
            this.fraDashboard.ResumeLayout(false);
            this.fraVersions.ResumeLayout(false);
            this.fraPlcStatus.ResumeLayout(false);
            this.fraPlcStatus.PerformLayout();
            this.flxLayoutplStatus.ResumeLayout(false);
            this.flxLayoutplStatus.PerformLayout();
            this.fraParam.ResumeLayout(false);
            this.fraErrorList.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
