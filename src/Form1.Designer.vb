<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Global_DownloadProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Global_Button_Next = New MIVENIX.BufferedButton()
        Me.Global_Button_Cancel = New MIVENIX.BufferedButton()
        Me.Global_Panel_ButtonHolder = New System.Windows.Forms.Panel()
        Me.Global_Button_Options = New MIVENIX.BufferedButton()
        Me.Global_Button_Back = New MIVENIX.BufferedButton()
        Me.Global_DialogControl1 = New MIVENIX.DialogControl()
        Me.DialogPage1_GetInfos = New MIVENIX.DialogControl.DialogPage()
        Me.DP1_Label1 = New MIVENIX.BufferedLabel()
        Me.DP1_ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.DialogPage10_Express = New MIVENIX.DialogControl.DialogPage()
        Me.DP10_Label_Headline = New MIVENIX.BufferedLabel()
        Me.DP10_LinkLabel_AGBs = New System.Windows.Forms.LinkLabel()
        Me.DP10_RadioButton_Custom = New System.Windows.Forms.RadioButton()
        Me.DP10_Label_ExpressText = New MIVENIX.BufferedLabel()
        Me.DP10_RadioButton_Express = New System.Windows.Forms.RadioButton()
        Me.DialogPage2_Welcome = New MIVENIX.DialogControl.DialogPage()
        Me.DP2_Panel_LabelHolder = New System.Windows.Forms.Panel()
        Me.DP2_Label5 = New MIVENIX.BufferedLabel()
        Me.DP2_Label_AGB = New MIVENIX.BufferedLabel()
        Me.DP2_Label4 = New MIVENIX.BufferedLabel()
        Me.DP2_Label3 = New MIVENIX.BufferedLabel()
        Me.DP2_Panel_Left = New System.Windows.Forms.Panel()
        Me.DP2_SoftwareNameLabel = New MIVENIX.BufferedLabel()
        Me.DP2_Label1 = New MIVENIX.BufferedLabel()
        Me.DialogPage5_ExtraPRSite = New MIVENIX.DialogControl.DialogPage()
        Me.DP5_Panel_PageAd = New System.Windows.Forms.Panel()
        Me.DialogPage9_Wait = New MIVENIX.DialogControl.DialogPage()
        Me.DP9_Panel_Left = New System.Windows.Forms.Panel()
        Me.DP9_Label1 = New MIVENIX.BufferedLabel()
        Me.DP9_Progressbar1 = New System.Windows.Forms.ProgressBar()
        Me.DialogPage11_SaveAs = New MIVENIX.DialogControl.DialogPage()
        Me.DP11_Button_SearchFolder = New MIVENIX.BufferedButton()
        Me.DP11_TextBox_Folder = New System.Windows.Forms.TextBox()
        Me.DP11_CheckBox_SaveAsZip = New System.Windows.Forms.CheckBox()
        Me.DP11_CheckBox_OpenFolder = New System.Windows.Forms.CheckBox()
        Me.DP11_Label_Headline = New MIVENIX.BufferedLabel()
        Me.DP11_PictureBox_Icon = New System.Windows.Forms.PictureBox()
        Me.DialogPage7_DownloadAndSetups = New MIVENIX.DialogControl.DialogPage()
        Me.DP7_Panel_WebBrowserHolder = New System.Windows.Forms.Panel()
        Me.DP7_WebBrowser_ByPassAd = New System.Windows.Forms.WebBrowser()
        Me.DP7_DownloadProgressBar = New System.Windows.Forms.ProgressBar()
        Me.DP7_Label2 = New MIVENIX.BufferedLabel()
        Me.DP7_Label_Headline = New MIVENIX.BufferedLabel()
        Me.DialogPage3_SelectInstalls = New MIVENIX.DialogControl.DialogPage()
        Me.DialogPage4_Options = New MIVENIX.DialogControl.DialogPage()
        Me.DialogPage8_Finish = New MIVENIX.DialogControl.DialogPage()
        Me.DP8_Label_FinishedText = New MIVENIX.BufferedLabel()
        Me.DialogPage6_SetupAGBs = New MIVENIX.DialogControl.DialogPage()
        Me.DP6_RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Global_DownloadStartTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Global_Panel_ButtonHolder.SuspendLayout()
        Me.Global_DialogControl1.SuspendLayout()
        Me.DialogPage1_GetInfos.SuspendLayout()
        Me.DialogPage10_Express.SuspendLayout()
        Me.DialogPage2_Welcome.SuspendLayout()
        Me.DP2_Panel_LabelHolder.SuspendLayout()
        Me.DialogPage5_ExtraPRSite.SuspendLayout()
        Me.DialogPage9_Wait.SuspendLayout()
        Me.DialogPage11_SaveAs.SuspendLayout()
        CType(Me.DP11_PictureBox_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DialogPage7_DownloadAndSetups.SuspendLayout()
        Me.DP7_Panel_WebBrowserHolder.SuspendLayout()
        Me.DialogPage8_Finish.SuspendLayout()
        Me.DialogPage6_SetupAGBs.SuspendLayout()
        Me.SuspendLayout()
        'Global_DownloadProgressTimer
        Me.Global_DownloadProgressTimer.Interval = 250
        'Global_Button_Next
        Me.Global_Button_Next.Enabled = False
        Me.Global_Button_Next.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Global_Button_Next.Location = New System.Drawing.Point(402, 0)
        Me.Global_Button_Next.Name = "Global_Button_Next"
        Me.Global_Button_Next.Size = New System.Drawing.Size(80, 32)
        Me.Global_Button_Next.TabIndex = 7
        Me.Global_Button_Next.Text = "Weiter >"
        Me.Global_Button_Next.UseVisualStyleBackColor = True
        'Global_Button_Cancel
        Me.Global_Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Global_Button_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Global_Button_Cancel.Location = New System.Drawing.Point(316, 0)
        Me.Global_Button_Cancel.Name = "Global_Button_Cancel"
        Me.Global_Button_Cancel.Size = New System.Drawing.Size(80, 32)
        Me.Global_Button_Cancel.TabIndex = 8
        Me.Global_Button_Cancel.Text = "Abbrechen"
        Me.Global_Button_Cancel.UseVisualStyleBackColor = True
        'Global_Panel_ButtonHolder
        Me.Global_Panel_ButtonHolder.BackColor = System.Drawing.Color.Transparent
        Me.Global_Panel_ButtonHolder.Controls.Add(Me.Global_Button_Options)
        Me.Global_Panel_ButtonHolder.Controls.Add(Me.Global_Button_Next)
        Me.Global_Panel_ButtonHolder.Controls.Add(Me.Global_Button_Cancel)
        Me.Global_Panel_ButtonHolder.Controls.Add(Me.Global_Button_Back)
        Me.Global_Panel_ButtonHolder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Global_Panel_ButtonHolder.Location = New System.Drawing.Point(0, 312)
        Me.Global_Panel_ButtonHolder.Name = "Global_Panel_ButtonHolder"
        Me.Global_Panel_ButtonHolder.Size = New System.Drawing.Size(496, 40)
        Me.Global_Panel_ButtonHolder.TabIndex = 30
        'Global_Button_Options
        Me.Global_Button_Options.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Global_Button_Options.Location = New System.Drawing.Point(12, 0)
        Me.Global_Button_Options.Name = "Global_Button_Options"
        Me.Global_Button_Options.Size = New System.Drawing.Size(80, 32)
        Me.Global_Button_Options.TabIndex = 28
        Me.Global_Button_Options.Text = "Optionen"
        Me.Global_Button_Options.UseVisualStyleBackColor = True
        Me.Global_Button_Options.Visible = False
        'Global_Button_Back
        Me.Global_Button_Back.Enabled = False
        Me.Global_Button_Back.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Global_Button_Back.Location = New System.Drawing.Point(230, 0)
        Me.Global_Button_Back.Name = "Global_Button_Back"
        Me.Global_Button_Back.Size = New System.Drawing.Size(80, 32)
        Me.Global_Button_Back.TabIndex = 25
        Me.Global_Button_Back.Text = "< Zurück"
        Me.Global_Button_Back.UseVisualStyleBackColor = True
        'Global_DialogControl1
        Me.Global_DialogControl1.BackColor = System.Drawing.Color.White
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage1_GetInfos)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage10_Express)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage7_DownloadAndSetups)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage2_Welcome)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage5_ExtraPRSite)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage9_Wait)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage11_SaveAs)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage3_SelectInstalls)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage4_Options)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage8_Finish)
        Me.Global_DialogControl1.Controls.Add(Me.DialogPage6_SetupAGBs)
        Me.Global_DialogControl1.Location = New System.Drawing.Point(0, 77)
        Me.Global_DialogControl1.Name = "Global_DialogControl1"
        Me.Global_DialogControl1.SelectedDialogPage = Me.DialogPage7_DownloadAndSetups
        Me.Global_DialogControl1.Size = New System.Drawing.Size(496, 223)
        Me.Global_DialogControl1.TabIndex = 29
        'DialogPage1_GetInfos
        Me.DialogPage1_GetInfos.BackColor = System.Drawing.Color.White
        Me.DialogPage1_GetInfos.Controls.Add(Me.DP1_Label1)
        Me.DialogPage1_GetInfos.Controls.Add(Me.DP1_ProgressBar1)
        Me.DialogPage1_GetInfos.Key = "GetInfos"
        Me.DialogPage1_GetInfos.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage1_GetInfos.Name = "DialogPage1_GetInfos"
        Me.DialogPage1_GetInfos.ShowIndex = 1
        Me.DialogPage1_GetInfos.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage1_GetInfos.TabIndex = 0
        Me.DialogPage1_GetInfos.Visible = False
        'DP1_Label1
        Me.DP1_Label1.AutoSize = True
        Me.DP1_Label1.BackColor = System.Drawing.Color.White
        Me.DP1_Label1.Location = New System.Drawing.Point(12, 14)
        Me.DP1_Label1.Name = "DP1_Label1"
        Me.DP1_Label1.Size = New System.Drawing.Size(66, 13)
        Me.DP1_Label1.TabIndex = 0
        Me.DP1_Label1.Text = "DP1_Label1"
        'DP1_ProgressBar1
        Me.DP1_ProgressBar1.BackColor = System.Drawing.Color.White
        Me.DP1_ProgressBar1.Location = New System.Drawing.Point(13, 31)
        Me.DP1_ProgressBar1.Name = "DP1_ProgressBar1"
        Me.DP1_ProgressBar1.Size = New System.Drawing.Size(454, 20)
        Me.DP1_ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.DP1_ProgressBar1.TabIndex = 10
        'DialogPage10_Express
        Me.DialogPage10_Express.BackColor = System.Drawing.Color.Transparent
        Me.DialogPage10_Express.Controls.Add(Me.DP10_Label_Headline)
        Me.DialogPage10_Express.Controls.Add(Me.DP10_LinkLabel_AGBs)
        Me.DialogPage10_Express.Controls.Add(Me.DP10_RadioButton_Custom)
        Me.DialogPage10_Express.Controls.Add(Me.DP10_Label_ExpressText)
        Me.DialogPage10_Express.Controls.Add(Me.DP10_RadioButton_Express)
        Me.DialogPage10_Express.IsIncludedInDialog = False
        Me.DialogPage10_Express.Key = "Express"
        Me.DialogPage10_Express.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage10_Express.Name = "DialogPage10_Express"
        Me.DialogPage10_Express.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage10_Express.TabIndex = 9
        Me.DialogPage10_Express.Visible = False
        'DP10_Label_Headline
        Me.DP10_Label_Headline.AutoSize = True
        Me.DP10_Label_Headline.Font = New System.Drawing.Font("Trebuchet MS", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP10_Label_Headline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DP10_Label_Headline.Location = New System.Drawing.Point(24, 26)
        Me.DP10_Label_Headline.Name = "DP10_Label_Headline"
        Me.DP10_Label_Headline.Size = New System.Drawing.Size(356, 23)
        Me.DP10_Label_Headline.TabIndex = 5
        Me.DP10_Label_Headline.Text = "Bitte wählen Sie ihre Installationsmethode:"
        'DP10_LinkLabel_AGBs
        Me.DP10_LinkLabel_AGBs.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DP10_LinkLabel_AGBs.AutoSize = True
        Me.DP10_LinkLabel_AGBs.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DP10_LinkLabel_AGBs.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP10_LinkLabel_AGBs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DP10_LinkLabel_AGBs.LinkArea = New System.Windows.Forms.LinkArea(43, 54)
        Me.DP10_LinkLabel_AGBs.LinkColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.DP10_LinkLabel_AGBs.Location = New System.Drawing.Point(211, 206)
        Me.DP10_LinkLabel_AGBs.Name = "DP10_LinkLabel_AGBs"
        Me.DP10_LinkLabel_AGBs.Size = New System.Drawing.Size(281, 18)
        Me.DP10_LinkLabel_AGBs.TabIndex = 4
        Me.DP10_LinkLabel_AGBs.TabStop = True
        Me.DP10_LinkLabel_AGBs.Text = "Mit Klick auf 'Weiter' akzeptieren Sie die Bedingungen "
        Me.DP10_LinkLabel_AGBs.UseCompatibleTextRendering = True
        Me.DP10_LinkLabel_AGBs.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        'DP10_RadioButton_Custom
        Me.DP10_RadioButton_Custom.AutoSize = True
        Me.DP10_RadioButton_Custom.Font = New System.Drawing.Font("Trebuchet MS", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP10_RadioButton_Custom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DP10_RadioButton_Custom.Location = New System.Drawing.Point(45, 172)
        Me.DP10_RadioButton_Custom.Name = "DP10_RadioButton_Custom"
        Me.DP10_RadioButton_Custom.Size = New System.Drawing.Size(144, 24)
        Me.DP10_RadioButton_Custom.TabIndex = 2
        Me.DP10_RadioButton_Custom.Text = "Benutzerdefiniert"
        Me.DP10_RadioButton_Custom.UseVisualStyleBackColor = True
        'DP10_Label_ExpressText
        Me.DP10_Label_ExpressText.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP10_Label_ExpressText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DP10_Label_ExpressText.Location = New System.Drawing.Point(62, 92)
        Me.DP10_Label_ExpressText.Name = "DP10_Label_ExpressText"
        Me.DP10_Label_ExpressText.Size = New System.Drawing.Size(429, 77)
        Me.DP10_Label_ExpressText.TabIndex = 1
        Me.DP10_Label_ExpressText.Text = "Installiert "
        'DP10_RadioButton_Express
        Me.DP10_RadioButton_Express.AutoSize = True
        Me.DP10_RadioButton_Express.Checked = True
        Me.DP10_RadioButton_Express.Font = New System.Drawing.Font("Trebuchet MS", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP10_RadioButton_Express.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DP10_RadioButton_Express.Location = New System.Drawing.Point(45, 68)
        Me.DP10_RadioButton_Express.Name = "DP10_RadioButton_Express"
        Me.DP10_RadioButton_Express.Size = New System.Drawing.Size(173, 24)
        Me.DP10_RadioButton_Express.TabIndex = 0
        Me.DP10_RadioButton_Express.TabStop = True
        Me.DP10_RadioButton_Express.Text = "Express (empfohlen)"
        Me.DP10_RadioButton_Express.UseVisualStyleBackColor = True
        'DialogPage2_Welcome
        Me.DialogPage2_Welcome.BackColor = System.Drawing.Color.White
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_Panel_LabelHolder)
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_Label4)
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_Label3)
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_Panel_Left)
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_SoftwareNameLabel)
        Me.DialogPage2_Welcome.Controls.Add(Me.DP2_Label1)
        Me.DialogPage2_Welcome.Key = "Welcome"
        Me.DialogPage2_Welcome.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage2_Welcome.Name = "DialogPage2_Welcome"
        Me.DialogPage2_Welcome.ShowIndex = 2
        Me.DialogPage2_Welcome.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage2_Welcome.TabIndex = 1
        Me.DialogPage2_Welcome.Visible = False
        'DP2_Panel_LabelHolder
        Me.DP2_Panel_LabelHolder.BackColor = System.Drawing.Color.White
        Me.DP2_Panel_LabelHolder.Controls.Add(Me.DP2_Label5)
        Me.DP2_Panel_LabelHolder.Controls.Add(Me.DP2_Label_AGB)
        Me.DP2_Panel_LabelHolder.Location = New System.Drawing.Point(148, 160)
        Me.DP2_Panel_LabelHolder.Margin = New System.Windows.Forms.Padding(0)
        Me.DP2_Panel_LabelHolder.Name = "DP2_Panel_LabelHolder"
        Me.DP2_Panel_LabelHolder.Size = New System.Drawing.Size(269, 26)
        Me.DP2_Panel_LabelHolder.TabIndex = 9
        'DP2_Label5
        Me.DP2_Label5.AutoSize = True
        Me.DP2_Label5.BackColor = System.Drawing.Color.White
        Me.DP2_Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DP2_Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DP2_Label5.Font = New System.Drawing.Font("Trebuchet MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_Label5.Location = New System.Drawing.Point(135, 0)
        Me.DP2_Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.DP2_Label5.Name = "DP2_Label5"
        Me.DP2_Label5.Size = New System.Drawing.Size(90, 18)
        Me.DP2_Label5.TabIndex = 8
        Me.DP2_Label5.Text = "des Installers."
        'DP2_Label_AGB
        Me.DP2_Label_AGB.AutoSize = True
        Me.DP2_Label_AGB.BackColor = System.Drawing.Color.White
        Me.DP2_Label_AGB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DP2_Label_AGB.Dock = System.Windows.Forms.DockStyle.Left
        Me.DP2_Label_AGB.Font = New System.Drawing.Font("Trebuchet MS", 13.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_Label_AGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_Label_AGB.Location = New System.Drawing.Point(0, 0)
        Me.DP2_Label_AGB.Margin = New System.Windows.Forms.Padding(0)
        Me.DP2_Label_AGB.Name = "DP2_Label_AGB"
        Me.DP2_Label_AGB.Size = New System.Drawing.Size(135, 18)
        Me.DP2_Label_AGB.TabIndex = 2
        Me.DP2_Label_AGB.Text = "Nutzungsbedingungen"
        Me.DP2_Label_AGB.TextAlign = System.Drawing.ContentAlignment.TopRight
        'DP2_Label4
        Me.DP2_Label4.AutoSize = True
        Me.DP2_Label4.BackColor = System.Drawing.Color.White
        Me.DP2_Label4.Font = New System.Drawing.Font("Trebuchet MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_Label4.Location = New System.Drawing.Point(154, 142)
        Me.DP2_Label4.Name = "DP2_Label4"
        Me.DP2_Label4.Size = New System.Drawing.Size(242, 18)
        Me.DP2_Label4.TabIndex = 6
        Me.DP2_Label4.Text = "Mit Klick auf Weiter akzeptieren Sie die"
        'DP2_Label3
        Me.DP2_Label3.BackColor = System.Drawing.Color.White
        Me.DP2_Label3.Font = New System.Drawing.Font("Trebuchet MS", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_Label3.Location = New System.Drawing.Point(154, 79)
        Me.DP2_Label3.Name = "DP2_Label3"
        Me.DP2_Label3.Size = New System.Drawing.Size(323, 44)
        Me.DP2_Label3.TabIndex = 5
        Me.DP2_Label3.Text = "Klicken Sie auf weiter um [APP] auf ihrem Computer zu installieren."
        Me.DP2_Label3.UseMnemonic = False
        'DP2_Panel_Left
        Me.DP2_Panel_Left.BackColor = System.Drawing.Color.White
        Me.DP2_Panel_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.DP2_Panel_Left.Location = New System.Drawing.Point(0, 0)
        Me.DP2_Panel_Left.Name = "DP2_Panel_Left"
        Me.DP2_Panel_Left.Size = New System.Drawing.Size(136, 223)
        Me.DP2_Panel_Left.TabIndex = 4
        'DP2_SoftwareNameLabel
        Me.DP2_SoftwareNameLabel.BackColor = System.Drawing.Color.White
        Me.DP2_SoftwareNameLabel.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_SoftwareNameLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_SoftwareNameLabel.Location = New System.Drawing.Point(151, 36)
        Me.DP2_SoftwareNameLabel.Name = "DP2_SoftwareNameLabel"
        Me.DP2_SoftwareNameLabel.Size = New System.Drawing.Size(342, 45)
        Me.DP2_SoftwareNameLabel.TabIndex = 1
        Me.DP2_SoftwareNameLabel.Text = "[APP]"
        Me.DP2_SoftwareNameLabel.UseMnemonic = False
        'DP2_Label1
        Me.DP2_Label1.AutoSize = True
        Me.DP2_Label1.BackColor = System.Drawing.Color.White
        Me.DP2_Label1.Font = New System.Drawing.Font("Trebuchet MS", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.DP2_Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DP2_Label1.Location = New System.Drawing.Point(151, 16)
        Me.DP2_Label1.Name = "DP2_Label1"
        Me.DP2_Label1.Size = New System.Drawing.Size(221, 20)
        Me.DP2_Label1.TabIndex = 0
        Me.DP2_Label1.Text = "Willkommen zur Installation von"
        'DialogPage5_ExtraPRSite
        Me.DialogPage5_ExtraPRSite.BackColor = System.Drawing.Color.White
        Me.DialogPage5_ExtraPRSite.Controls.Add(Me.DP5_Panel_PageAd)
        Me.DialogPage5_ExtraPRSite.IsIncludedInDialog = False
        Me.DialogPage5_ExtraPRSite.Key = "ExtraPRSite"
        Me.DialogPage5_ExtraPRSite.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage5_ExtraPRSite.Name = "DialogPage5_ExtraPRSite"
        Me.DialogPage5_ExtraPRSite.ShowIndex = 5
        Me.DialogPage5_ExtraPRSite.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage5_ExtraPRSite.TabIndex = 4
        Me.DialogPage5_ExtraPRSite.Visible = False
        'DP5_Panel_PageAd
        Me.DP5_Panel_PageAd.BackColor = System.Drawing.Color.White
        Me.DP5_Panel_PageAd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DP5_Panel_PageAd.Location = New System.Drawing.Point(0, 0)
        Me.DP5_Panel_PageAd.Name = "DP5_Panel_PageAd"
        Me.DP5_Panel_PageAd.Size = New System.Drawing.Size(496, 223)
        Me.DP5_Panel_PageAd.TabIndex = 3
        'DialogPage9_Wait
        Me.DialogPage9_Wait.BackColor = System.Drawing.Color.White
        Me.DialogPage9_Wait.Controls.Add(Me.DP9_Panel_Left)
        Me.DialogPage9_Wait.Controls.Add(Me.DP9_Label1)
        Me.DialogPage9_Wait.Controls.Add(Me.DP9_Progressbar1)
        Me.DialogPage9_Wait.Key = "Wait"
        Me.DialogPage9_Wait.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage9_Wait.Name = "DialogPage9_Wait"
        Me.DialogPage9_Wait.ShowIndex = 9
        Me.DialogPage9_Wait.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage9_Wait.TabIndex = 8
        Me.DialogPage9_Wait.Visible = False
        'DP9_Panel_Left
        Me.DP9_Panel_Left.BackColor = System.Drawing.Color.White
        Me.DP9_Panel_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.DP9_Panel_Left.Location = New System.Drawing.Point(0, 0)
        Me.DP9_Panel_Left.Name = "DP9_Panel_Left"
        Me.DP9_Panel_Left.Size = New System.Drawing.Size(136, 223)
        Me.DP9_Panel_Left.TabIndex = 13
        'DP9_Label1
        Me.DP9_Label1.AutoSize = True
        Me.DP9_Label1.Location = New System.Drawing.Point(152, 20)
        Me.DP9_Label1.Name = "DP9_Label1"
        Me.DP9_Label1.Size = New System.Drawing.Size(66, 13)
        Me.DP9_Label1.TabIndex = 11
        Me.DP9_Label1.Text = "DP9_Label1"
        'DP9_Progressbar1
        Me.DP9_Progressbar1.Location = New System.Drawing.Point(153, 37)
        Me.DP9_Progressbar1.Name = "DP9_Progressbar1"
        Me.DP9_Progressbar1.Size = New System.Drawing.Size(329, 20)
        Me.DP9_Progressbar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.DP9_Progressbar1.TabIndex = 12
        'DialogPage11_SaveAs
        Me.DialogPage11_SaveAs.BackColor = System.Drawing.Color.Transparent
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_Button_SearchFolder)
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_TextBox_Folder)
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_CheckBox_SaveAsZip)
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_CheckBox_OpenFolder)
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_Label_Headline)
        Me.DialogPage11_SaveAs.Controls.Add(Me.DP11_PictureBox_Icon)
        Me.DialogPage11_SaveAs.IsIncludedInDialog = False
        Me.DialogPage11_SaveAs.Key = "SaveAs"
        Me.DialogPage11_SaveAs.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage11_SaveAs.Name = "DialogPage11_SaveAs"
        Me.DialogPage11_SaveAs.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage11_SaveAs.TabIndex = 10
        Me.DialogPage11_SaveAs.Visible = False
        'DP11_Button_SearchFolder
        Me.DP11_Button_SearchFolder.Location = New System.Drawing.Point(392, 69)
        Me.DP11_Button_SearchFolder.Name = "DP11_Button_SearchFolder"
        Me.DP11_Button_SearchFolder.Size = New System.Drawing.Size(26, 21)
        Me.DP11_Button_SearchFolder.TabIndex = 5
        Me.DP11_Button_SearchFolder.Text = "..."
        Me.DP11_Button_SearchFolder.UseVisualStyleBackColor = True
        'DP11_TextBox_Folder
        Me.DP11_TextBox_Folder.BackColor = System.Drawing.Color.White
        Me.DP11_TextBox_Folder.Enabled = False
        Me.DP11_TextBox_Folder.ForeColor = System.Drawing.Color.Black
        Me.DP11_TextBox_Folder.Location = New System.Drawing.Point(74, 70)
        Me.DP11_TextBox_Folder.Name = "DP11_TextBox_Folder"
        Me.DP11_TextBox_Folder.Size = New System.Drawing.Size(322, 20)
        Me.DP11_TextBox_Folder.TabIndex = 4
        'DP11_CheckBox_SaveAsZip
        Me.DP11_CheckBox_SaveAsZip.AutoSize = True
        Me.DP11_CheckBox_SaveAsZip.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP11_CheckBox_SaveAsZip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DP11_CheckBox_SaveAsZip.Location = New System.Drawing.Point(74, 119)
        Me.DP11_CheckBox_SaveAsZip.Name = "DP11_CheckBox_SaveAsZip"
        Me.DP11_CheckBox_SaveAsZip.Size = New System.Drawing.Size(266, 22)
        Me.DP11_CheckBox_SaveAsZip.TabIndex = 3
        Me.DP11_CheckBox_SaveAsZip.Text = "als komprimierte Datei (z.B.  ZIP) speichern"
        Me.DP11_CheckBox_SaveAsZip.UseVisualStyleBackColor = True
        'DP11_CheckBox_OpenFolder
        Me.DP11_CheckBox_OpenFolder.AutoSize = True
        Me.DP11_CheckBox_OpenFolder.Checked = True
        Me.DP11_CheckBox_OpenFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DP11_CheckBox_OpenFolder.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP11_CheckBox_OpenFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DP11_CheckBox_OpenFolder.Location = New System.Drawing.Point(74, 96)
        Me.DP11_CheckBox_OpenFolder.Name = "DP11_CheckBox_OpenFolder"
        Me.DP11_CheckBox_OpenFolder.Size = New System.Drawing.Size(184, 22)
        Me.DP11_CheckBox_OpenFolder.TabIndex = 2
        Me.DP11_CheckBox_OpenFolder.Text = "Ordner anschließend öffnen"
        Me.DP11_CheckBox_OpenFolder.UseVisualStyleBackColor = True
        'DP11_Label_Headline
        Me.DP11_Label_Headline.Font = New System.Drawing.Font("Trebuchet MS", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP11_Label_Headline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DP11_Label_Headline.Location = New System.Drawing.Point(71, 1)
        Me.DP11_Label_Headline.Name = "DP11_Label_Headline"
        Me.DP11_Label_Headline.Size = New System.Drawing.Size(413, 65)
        Me.DP11_Label_Headline.TabIndex = 1
        Me.DP11_Label_Headline.Text = "Wo auf Ihrem PC soll [APPNAME] gespeichert werden?" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.DP11_Label_Headline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DP11_Label_Headline.UseCompatibleTextRendering = True
        'DP11_PictureBox_Icon
        Me.DP11_PictureBox_Icon.Image = My.Resources.Resources.fr
        Me.DP11_PictureBox_Icon.Location = New System.Drawing.Point(22, 18)
        Me.DP11_PictureBox_Icon.Name = "DP11_PictureBox_Icon"
        Me.DP11_PictureBox_Icon.Size = New System.Drawing.Size(32, 32)
        Me.DP11_PictureBox_Icon.TabIndex = 0
        Me.DP11_PictureBox_Icon.TabStop = False
        'DialogPage7_DownloadAndSetups
        Me.DialogPage7_DownloadAndSetups.BackColor = System.Drawing.Color.White
        Me.DialogPage7_DownloadAndSetups.Controls.Add(Me.DP7_Panel_WebBrowserHolder)
        Me.DialogPage7_DownloadAndSetups.Controls.Add(Me.DP7_DownloadProgressBar)
        Me.DialogPage7_DownloadAndSetups.Controls.Add(Me.DP7_Label2)
        Me.DialogPage7_DownloadAndSetups.Controls.Add(Me.DP7_Label_Headline)
        Me.DialogPage7_DownloadAndSetups.Key = "Downloads&Setups"
        Me.DialogPage7_DownloadAndSetups.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage7_DownloadAndSetups.Name = "DialogPage7_DownloadAndSetups"
        Me.DialogPage7_DownloadAndSetups.ShowIndex = 7
        Me.DialogPage7_DownloadAndSetups.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage7_DownloadAndSetups.TabIndex = 6
        Me.DialogPage7_DownloadAndSetups.Visible = False
        'DP7_Panel_WebBrowserHolder
        Me.DP7_Panel_WebBrowserHolder.Controls.Add(Me.DP7_WebBrowser_ByPassAd)
        Me.DP7_Panel_WebBrowserHolder.Location = New System.Drawing.Point(14, 115)
        Me.DP7_Panel_WebBrowserHolder.Name = "DP7_Panel_WebBrowserHolder"
        Me.DP7_Panel_WebBrowserHolder.Size = New System.Drawing.Size(468, 82)
        Me.DP7_Panel_WebBrowserHolder.TabIndex = 27
        'DP7_WebBrowser_ByPassAd
        Me.DP7_WebBrowser_ByPassAd.AllowWebBrowserDrop = False
        Me.DP7_WebBrowser_ByPassAd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DP7_WebBrowser_ByPassAd.IsWebBrowserContextMenuEnabled = False
        Me.DP7_WebBrowser_ByPassAd.Location = New System.Drawing.Point(0, 0)
        Me.DP7_WebBrowser_ByPassAd.MinimumSize = New System.Drawing.Size(20, 20)
        Me.DP7_WebBrowser_ByPassAd.Name = "DP7_WebBrowser_ByPassAd"
        Me.DP7_WebBrowser_ByPassAd.ScrollBarsEnabled = False
        Me.DP7_WebBrowser_ByPassAd.Size = New System.Drawing.Size(468, 82)
        Me.DP7_WebBrowser_ByPassAd.TabIndex = 0
        Me.DP7_WebBrowser_ByPassAd.Visible = False
        Me.DP7_WebBrowser_ByPassAd.WebBrowserShortcutsEnabled = False
        'DP7_DownloadProgressBar
        Me.DP7_DownloadProgressBar.BackColor = System.Drawing.Color.White
        Me.DP7_DownloadProgressBar.Location = New System.Drawing.Point(21, 36)
        Me.DP7_DownloadProgressBar.MarqueeAnimationSpeed = 1000
        Me.DP7_DownloadProgressBar.Name = "DP7_DownloadProgressBar"
        Me.DP7_DownloadProgressBar.Size = New System.Drawing.Size(433, 22)
        Me.DP7_DownloadProgressBar.TabIndex = 9
        'DP7_Label2
        Me.DP7_Label2.AutoSize = True
        Me.DP7_Label2.BackColor = System.Drawing.Color.White
        Me.DP7_Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP7_Label2.Location = New System.Drawing.Point(18, 61)
        Me.DP7_Label2.Name = "DP7_Label2"
        Me.DP7_Label2.Size = New System.Drawing.Size(200, 13)
        Me.DP7_Label2.TabIndex = 13
        Me.DP7_Label2.Text = "Komponenten werden heruntergeladen..."
        'DP7_Label_Headline
        Me.DP7_Label_Headline.AutoSize = True
        Me.DP7_Label_Headline.BackColor = System.Drawing.Color.White
        Me.DP7_Label_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DP7_Label_Headline.Location = New System.Drawing.Point(18, 20)
        Me.DP7_Label_Headline.Name = "DP7_Label_Headline"
        Me.DP7_Label_Headline.Size = New System.Drawing.Size(101, 13)
        Me.DP7_Label_Headline.TabIndex = 24
        Me.DP7_Label_Headline.Text = "Aktueller Status:"
        'DialogPage3_SelectInstalls
        Me.DialogPage3_SelectInstalls.BackColor = System.Drawing.Color.White
        Me.DialogPage3_SelectInstalls.Key = "SelectInstalls"
        Me.DialogPage3_SelectInstalls.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage3_SelectInstalls.Name = "DialogPage3_SelectInstalls"
        Me.DialogPage3_SelectInstalls.ShowIndex = 3
        Me.DialogPage3_SelectInstalls.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage3_SelectInstalls.TabIndex = 2
        Me.DialogPage3_SelectInstalls.Visible = False
        'DialogPage4_Options
        Me.DialogPage4_Options.BackColor = System.Drawing.Color.White
        Me.DialogPage4_Options.IsIncludedInDialog = False
        Me.DialogPage4_Options.Key = "Options"
        Me.DialogPage4_Options.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage4_Options.Name = "DialogPage4_Options"
        Me.DialogPage4_Options.ShowIndex = 4
        Me.DialogPage4_Options.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage4_Options.TabIndex = 3
        Me.DialogPage4_Options.Visible = False
        'DialogPage8_Finish
        Me.DialogPage8_Finish.BackColor = System.Drawing.Color.White
        Me.DialogPage8_Finish.Controls.Add(Me.DP8_Label_FinishedText)
        Me.DialogPage8_Finish.Key = "Finish"
        Me.DialogPage8_Finish.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage8_Finish.Name = "DialogPage8_Finish"
        Me.DialogPage8_Finish.ShowIndex = 8
        Me.DialogPage8_Finish.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage8_Finish.TabIndex = 7
        Me.DialogPage8_Finish.Visible = False
        'DP8_Label_FinishedText
        Me.DP8_Label_FinishedText.AutoSize = True
        Me.DP8_Label_FinishedText.Location = New System.Drawing.Point(10, 14)
        Me.DP8_Label_FinishedText.Name = "DP8_Label_FinishedText"
        Me.DP8_Label_FinishedText.Size = New System.Drawing.Size(0, 13)
        Me.DP8_Label_FinishedText.TabIndex = 0
        'DialogPage6_SetupAGBs
        Me.DialogPage6_SetupAGBs.BackColor = System.Drawing.Color.White
        Me.DialogPage6_SetupAGBs.Controls.Add(Me.DP6_RichTextBox1)
        Me.DialogPage6_SetupAGBs.IsIncludedInDialog = False
        Me.DialogPage6_SetupAGBs.Key = "AGB"
        Me.DialogPage6_SetupAGBs.Location = New System.Drawing.Point(0, 0)
        Me.DialogPage6_SetupAGBs.Name = "DialogPage6_SetupAGBs"
        Me.DialogPage6_SetupAGBs.ShowIndex = 6
        Me.DialogPage6_SetupAGBs.Size = New System.Drawing.Size(496, 223)
        Me.DialogPage6_SetupAGBs.TabIndex = 5
        Me.DialogPage6_SetupAGBs.Visible = False
        'DP6_RichTextBox1
        Me.DP6_RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DP6_RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DP6_RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.DP6_RichTextBox1.Name = "DP6_RichTextBox1"
        Me.DP6_RichTextBox1.Size = New System.Drawing.Size(496, 223)
        Me.DP6_RichTextBox1.TabIndex = 26
        Me.DP6_RichTextBox1.Text = " load..."
        'Global_DownloadStartTimer
        Me.Global_DownloadStartTimer.Enabled = True
        'Form1
        Me.AcceptButton = Me.Global_Button_Next
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.setup_newbg
        Me.CancelButton = Me.Global_Button_Cancel
        Me.ClientSize = New System.Drawing.Size(496, 352)
        Me.Controls.Add(Me.Global_Panel_ButtonHolder)
        Me.Controls.Add(Me.Global_DialogControl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Text = "OCSetup"
        Me.TopMost = True
        Me.Global_Panel_ButtonHolder.ResumeLayout(False)
        Me.Global_DialogControl1.ResumeLayout(False)
        Me.DialogPage1_GetInfos.ResumeLayout(False)
        Me.DialogPage1_GetInfos.PerformLayout()
        Me.DialogPage10_Express.ResumeLayout(False)
        Me.DialogPage10_Express.PerformLayout()
        Me.DialogPage2_Welcome.ResumeLayout(False)
        Me.DialogPage2_Welcome.PerformLayout()
        Me.DP2_Panel_LabelHolder.ResumeLayout(False)
        Me.DP2_Panel_LabelHolder.PerformLayout()
        Me.DialogPage5_ExtraPRSite.ResumeLayout(False)
        Me.DialogPage9_Wait.ResumeLayout(False)
        Me.DialogPage9_Wait.PerformLayout()
        Me.DialogPage11_SaveAs.ResumeLayout(False)
        Me.DialogPage11_SaveAs.PerformLayout()
        CType(Me.DP11_PictureBox_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DialogPage7_DownloadAndSetups.ResumeLayout(False)
        Me.DialogPage7_DownloadAndSetups.PerformLayout()
        Me.DP7_Panel_WebBrowserHolder.ResumeLayout(False)
        Me.DialogPage8_Finish.ResumeLayout(False)
        Me.DialogPage8_Finish.PerformLayout()
        Me.DialogPage6_SetupAGBs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Global_DownloadProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents Global_Button_Next As MIVENIX.BufferedButton
    Friend WithEvents Global_Button_Cancel As MIVENIX.BufferedButton
    Friend WithEvents Global_Panel_ButtonHolder As System.Windows.Forms.Panel
    Friend WithEvents Global_Button_Options As MIVENIX.BufferedButton
    Friend WithEvents Global_Button_Back As MIVENIX.BufferedButton
    Friend WithEvents Global_DialogControl1 As MIVENIX.DialogControl
    Friend WithEvents DialogPage1_GetInfos As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP1_Label1 As MIVENIX.BufferedLabel
    Friend WithEvents DP1_ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DialogPage10_Express As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP10_Label_Headline As MIVENIX.BufferedLabel
    Friend WithEvents DP10_LinkLabel_AGBs As System.Windows.Forms.LinkLabel
    Friend WithEvents DP10_RadioButton_Custom As System.Windows.Forms.RadioButton
    Friend WithEvents DP10_Label_ExpressText As MIVENIX.BufferedLabel
    Friend WithEvents DP10_RadioButton_Express As System.Windows.Forms.RadioButton
    Friend WithEvents DialogPage2_Welcome As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP2_Panel_LabelHolder As System.Windows.Forms.Panel
    Friend WithEvents DP2_Label5 As MIVENIX.BufferedLabel
    Friend WithEvents DP2_Label_AGB As MIVENIX.BufferedLabel
    Friend WithEvents DP2_Label4 As MIVENIX.BufferedLabel
    Friend WithEvents DP2_Label3 As MIVENIX.BufferedLabel
    Friend WithEvents DP2_Panel_Left As System.Windows.Forms.Panel
    Friend WithEvents DP2_SoftwareNameLabel As MIVENIX.BufferedLabel
    Friend WithEvents DP2_Label1 As MIVENIX.BufferedLabel
    Friend WithEvents DialogPage5_ExtraPRSite As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP5_Panel_PageAd As System.Windows.Forms.Panel
    Friend WithEvents DialogPage9_Wait As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP9_Panel_Left As System.Windows.Forms.Panel
    Friend WithEvents DP9_Label1 As MIVENIX.BufferedLabel
    Friend WithEvents DP9_Progressbar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DialogPage11_SaveAs As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP11_Button_SearchFolder As MIVENIX.BufferedButton
    Friend WithEvents DP11_TextBox_Folder As System.Windows.Forms.TextBox
    Friend WithEvents DP11_CheckBox_SaveAsZip As System.Windows.Forms.CheckBox
    Friend WithEvents DP11_CheckBox_OpenFolder As System.Windows.Forms.CheckBox
    Friend WithEvents DP11_Label_Headline As MIVENIX.BufferedLabel
    Friend WithEvents DP11_PictureBox_Icon As System.Windows.Forms.PictureBox
    Friend WithEvents DialogPage7_DownloadAndSetups As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP7_Panel_WebBrowserHolder As System.Windows.Forms.Panel
    Friend WithEvents DP7_WebBrowser_ByPassAd As System.Windows.Forms.WebBrowser
    Friend WithEvents DP7_DownloadProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents DP7_Label2 As MIVENIX.BufferedLabel
    Friend WithEvents DP7_Label_Headline As MIVENIX.BufferedLabel
    Friend WithEvents DialogPage3_SelectInstalls As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DialogPage4_Options As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DialogPage8_Finish As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP8_Label_FinishedText As MIVENIX.BufferedLabel
    Friend WithEvents DialogPage6_SetupAGBs As MIVENIX.DialogControl.DialogPage
    Friend WithEvents DP6_RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Global_DownloadStartTimer As System.Windows.Forms.Timer
End Class
