<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.btnListen = New System.Windows.Forms.Button()
		Me.btnStop = New System.Windows.Forms.Button()
		Me.lblStations = New System.Windows.Forms.Label()
		Me.lstStations = New System.Windows.Forms.ListBox()
		Me.lblVolume = New System.Windows.Forms.Label()
		Me.sliVolume = New System.Windows.Forms.TrackBar()
		Me.wmp = New AxWMPLib.AxWindowsMediaPlayer()
		Me.staMain = New System.Windows.Forms.StatusStrip()
		Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lblSpacing = New System.Windows.Forms.Label()
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsInternational = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuOptionsUK = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
		CType(Me.sliVolume, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.wmp, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.staMain.SuspendLayout()
		Me.MenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnListen
		'
		Me.btnListen.Enabled = False
		Me.btnListen.Location = New System.Drawing.Point(22, 50)
		Me.btnListen.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.btnListen.Name = "btnListen"
		Me.btnListen.Size = New System.Drawing.Size(150, 53)
		Me.btnListen.TabIndex = 0
		Me.btnListen.Text = "Listen"
		Me.btnListen.UseVisualStyleBackColor = True
		'
		'btnStop
		'
		Me.btnStop.Enabled = False
		Me.btnStop.Location = New System.Drawing.Point(178, 50)
		Me.btnStop.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.btnStop.Name = "btnStop"
		Me.btnStop.Size = New System.Drawing.Size(150, 53)
		Me.btnStop.TabIndex = 1
		Me.btnStop.Text = "Stop"
		Me.btnStop.UseVisualStyleBackColor = True
		'
		'lblStations
		'
		Me.lblStations.AutoSize = True
		Me.lblStations.Location = New System.Drawing.Point(52, 148)
		Me.lblStations.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
		Me.lblStations.Name = "lblStations"
		Me.lblStations.Size = New System.Drawing.Size(120, 45)
		Me.lblStations.TabIndex = 2
		Me.lblStations.Text = "Station"
		'
		'lstStations
		'
		Me.lstStations.FormattingEnabled = True
		Me.lstStations.IntegralHeight = False
		Me.lstStations.ItemHeight = 45
		Me.lstStations.Location = New System.Drawing.Point(88, 282)
		Me.lstStations.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.lstStations.Name = "lstStations"
		Me.lstStations.Size = New System.Drawing.Size(236, 214)
		Me.lstStations.TabIndex = 3
		'
		'lblVolume
		'
		Me.lblVolume.AutoSize = True
		Me.lblVolume.Location = New System.Drawing.Point(52, 554)
		Me.lblVolume.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
		Me.lblVolume.Name = "lblVolume"
		Me.lblVolume.Size = New System.Drawing.Size(130, 45)
		Me.lblVolume.TabIndex = 4
		Me.lblVolume.Text = "Volume"
		'
		'sliVolume
		'
		Me.sliVolume.LargeChange = 20
		Me.sliVolume.Location = New System.Drawing.Point(178, 515)
		Me.sliVolume.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.sliVolume.Maximum = 100
		Me.sliVolume.Name = "sliVolume"
		Me.sliVolume.Size = New System.Drawing.Size(208, 69)
		Me.sliVolume.SmallChange = 5
		Me.sliVolume.TabIndex = 5
		Me.sliVolume.TickFrequency = 5
		'
		'wmp
		'
		Me.wmp.Enabled = True
		Me.wmp.Location = New System.Drawing.Point(197, 166)
		Me.wmp.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.wmp.Name = "wmp"
		Me.wmp.OcxState = CType(resources.GetObject("wmp.OcxState"), System.Windows.Forms.AxHost.State)
		Me.wmp.Size = New System.Drawing.Size(75, 23)
		Me.wmp.TabIndex = 6
		Me.wmp.TabStop = False
		'
		'staMain
		'
		Me.staMain.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.staMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
		Me.staMain.Location = New System.Drawing.Point(0, 583)
		Me.staMain.Name = "staMain"
		Me.staMain.Size = New System.Drawing.Size(568, 22)
		Me.staMain.TabIndex = 7
		Me.staMain.Text = "StatusStrip1"
		'
		'lblStatus
		'
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(0, 17)
		'
		'lblSpacing
		'
		Me.lblSpacing.AutoSize = True
		Me.lblSpacing.Location = New System.Drawing.Point(0, 0)
		Me.lblSpacing.Name = "lblSpacing"
		Me.lblSpacing.Size = New System.Drawing.Size(0, 45)
		Me.lblSpacing.TabIndex = 8
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuOptions, Me.mnuHelp})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(568, 33)
		Me.MenuStrip1.TabIndex = 9
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(50, 29)
		Me.mnuFile.Text = "&File"
		'
		'mnuFileExit
		'
		Me.mnuFileExit.Name = "mnuFileExit"
		Me.mnuFileExit.Size = New System.Drawing.Size(111, 30)
		Me.mnuFileExit.Text = "E&xit"
		'
		'mnuOptions
		'
		Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsInternational, Me.mnuOptionsUK})
		Me.mnuOptions.Name = "mnuOptions"
		Me.mnuOptions.Size = New System.Drawing.Size(88, 29)
		Me.mnuOptions.Text = "&Options"
		Me.mnuOptions.Visible = False
		'
		'mnuOptionsInternational
		'
		Me.mnuOptionsInternational.Name = "mnuOptionsInternational"
		Me.mnuOptionsInternational.Size = New System.Drawing.Size(198, 30)
		Me.mnuOptionsInternational.Text = "International"
		'
		'mnuOptionsUK
		'
		Me.mnuOptionsUK.Name = "mnuOptionsUK"
		Me.mnuOptionsUK.Size = New System.Drawing.Size(198, 30)
		Me.mnuOptionsUK.Text = "UK"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(61, 29)
		Me.mnuHelp.Text = "&Help"
		'
		'mnuHelpAbout
		'
		Me.mnuHelpAbout.Name = "mnuHelpAbout"
		Me.mnuHelpAbout.Size = New System.Drawing.Size(134, 30)
		Me.mnuHelpAbout.Text = "About"
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(18.0!, 45.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(568, 605)
		Me.Controls.Add(Me.lblSpacing)
		Me.Controls.Add(Me.staMain)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Controls.Add(Me.wmp)
		Me.Controls.Add(Me.sliVolume)
		Me.Controls.Add(Me.lblVolume)
		Me.Controls.Add(Me.lstStations)
		Me.Controls.Add(Me.lblStations)
		Me.Controls.Add(Me.btnStop)
		Me.Controls.Add(Me.btnListen)
		Me.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Margin = New System.Windows.Forms.Padding(6, 7, 6, 7)
		Me.Name = "frmMain"
		Me.Text = "BBC Live Radio"
		CType(Me.sliVolume, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.wmp, System.ComponentModel.ISupportInitialize).EndInit()
		Me.staMain.ResumeLayout(False)
		Me.staMain.PerformLayout()
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents btnListen As Button
	Friend WithEvents btnStop As Button
	Friend WithEvents lblStations As Label
	Friend WithEvents lstStations As ListBox
	Friend WithEvents lblVolume As Label
	Friend WithEvents sliVolume As TrackBar
	Friend WithEvents wmp As AxWMPLib.AxWindowsMediaPlayer
	Friend WithEvents staMain As StatusStrip
	Friend WithEvents lblStatus As ToolStripStatusLabel
	Friend WithEvents lblSpacing As Label
	Friend WithEvents MenuStrip1 As MenuStrip
	Friend WithEvents mnuFile As ToolStripMenuItem
	Friend WithEvents mnuFileExit As ToolStripMenuItem
	Friend WithEvents mnuOptions As ToolStripMenuItem
	Friend WithEvents mnuHelp As ToolStripMenuItem
	Friend WithEvents mnuHelpAbout As ToolStripMenuItem
	Friend WithEvents mnuOptionsInternational As ToolStripMenuItem
	Friend WithEvents mnuOptionsUK As ToolStripMenuItem
End Class
