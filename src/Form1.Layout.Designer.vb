Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadADIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadFT8LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YourStationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllQSOsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StationPositionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WithoutGreatCircleLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByBandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DigitalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotFT8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PlotMapToolStripMenuItem, Me.PlotFT8ToolStripMenuItem, Me.ClearMapToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadADIFToolStripMenuItem, Me.LoadFT8LogToolStripMenuItem, Me.YourStationToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadADIFToolStripMenuItem
        '
        Me.LoadADIFToolStripMenuItem.Name = "LoadADIFToolStripMenuItem"
        Me.LoadADIFToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LoadADIFToolStripMenuItem.Text = "Load ADIF"
        '
        'LoadFT8LogToolStripMenuItem
        '
        Me.LoadFT8LogToolStripMenuItem.Name = "LoadFT8LogToolStripMenuItem"
        Me.LoadFT8LogToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LoadFT8LogToolStripMenuItem.Text = "Load FT8 Log"
        '
        'YourStationToolStripMenuItem
        '
        Me.YourStationToolStripMenuItem.Name = "YourStationToolStripMenuItem"
        Me.YourStationToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.YourStationToolStripMenuItem.Text = "Your Station"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'PlotMapToolStripMenuItem
        '
        Me.PlotMapToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllQSOsToolStripMenuItem, Me.ByBandToolStripMenuItem, Me.ByModeToolStripMenuItem})
        Me.PlotMapToolStripMenuItem.Name = "PlotMapToolStripMenuItem"
        Me.PlotMapToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.PlotMapToolStripMenuItem.Text = "Plot ADIF"
        '
        'AllQSOsToolStripMenuItem
        '
        Me.AllQSOsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StationPositionsToolStripMenuItem, Me.WithoutGreatCircleLinesToolStripMenuItem})
        Me.AllQSOsToolStripMenuItem.Name = "AllQSOsToolStripMenuItem"
        Me.AllQSOsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AllQSOsToolStripMenuItem.Text = "All QSOs"
        '
        'StationPositionsToolStripMenuItem
        '
        Me.StationPositionsToolStripMenuItem.Name = "StationPositionsToolStripMenuItem"
        Me.StationPositionsToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.StationPositionsToolStripMenuItem.Text = "Great Circle Lines"
        '
        'WithoutGreatCircleLinesToolStripMenuItem
        '
        Me.WithoutGreatCircleLinesToolStripMenuItem.Name = "WithoutGreatCircleLinesToolStripMenuItem"
        Me.WithoutGreatCircleLinesToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.WithoutGreatCircleLinesToolStripMenuItem.Text = "Stations' Locations"
        '
        'ByBandToolStripMenuItem
        '
        Me.ByBandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.MToolStripMenuItem, Me.MToolStripMenuItem1, Me.MToolStripMenuItem2, Me.MToolStripMenuItem3, Me.MToolStripMenuItem4, Me.MToolStripMenuItem5, Me.CmToolStripMenuItem, Me.CmToolStripMenuItem1})
        Me.ByBandToolStripMenuItem.Name = "ByBandToolStripMenuItem"
        Me.ByBandToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByBandToolStripMenuItem.Text = "By Band"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem2.Text = "160m"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem3.Text = "80m"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem4.Text = "60m"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem5.Text = "40m"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem6.Text = "30m"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem7.Text = "20m"
        '
        'MToolStripMenuItem
        '
        Me.MToolStripMenuItem.Name = "MToolStripMenuItem"
        Me.MToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem.Text = "17m"
        '
        'MToolStripMenuItem1
        '
        Me.MToolStripMenuItem1.Name = "MToolStripMenuItem1"
        Me.MToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem1.Text = "15m"
        '
        'MToolStripMenuItem2
        '
        Me.MToolStripMenuItem2.Name = "MToolStripMenuItem2"
        Me.MToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem2.Text = "12m"
        '
        'MToolStripMenuItem3
        '
        Me.MToolStripMenuItem3.Name = "MToolStripMenuItem3"
        Me.MToolStripMenuItem3.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem3.Text = "10m"
        '
        'MToolStripMenuItem4
        '
        Me.MToolStripMenuItem4.Name = "MToolStripMenuItem4"
        Me.MToolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem4.Text = "6m"
        '
        'MToolStripMenuItem5
        '
        Me.MToolStripMenuItem5.Name = "MToolStripMenuItem5"
        Me.MToolStripMenuItem5.Size = New System.Drawing.Size(152, 22)
        Me.MToolStripMenuItem5.Text = "2m"
        '
        'CmToolStripMenuItem
        '
        Me.CmToolStripMenuItem.Name = "CmToolStripMenuItem"
        Me.CmToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CmToolStripMenuItem.Text = "70cm"
        '
        'CmToolStripMenuItem1
        '
        Me.CmToolStripMenuItem1.Name = "CmToolStripMenuItem1"
        Me.CmToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.CmToolStripMenuItem1.Text = "13cm"
        '
        'ByModeToolStripMenuItem
        '
        Me.ByModeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CWToolStripMenuItem, Me.SSBToolStripMenuItem, Me.DigitalToolStripMenuItem})
        Me.ByModeToolStripMenuItem.Name = "ByModeToolStripMenuItem"
        Me.ByModeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ByModeToolStripMenuItem.Text = "By Mode"
        '
        'CWToolStripMenuItem
        '
        Me.CWToolStripMenuItem.Name = "CWToolStripMenuItem"
        Me.CWToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.CWToolStripMenuItem.Text = "CW"
        '
        'SSBToolStripMenuItem
        '
        Me.SSBToolStripMenuItem.Name = "SSBToolStripMenuItem"
        Me.SSBToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.SSBToolStripMenuItem.Text = "SSB"
        '
        'DigitalToolStripMenuItem
        '
        Me.DigitalToolStripMenuItem.Name = "DigitalToolStripMenuItem"
        Me.DigitalToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.DigitalToolStripMenuItem.Text = "Digital"
        '
        'PlotFT8ToolStripMenuItem
        '
        Me.PlotFT8ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllRecordsToolStripMenuItem})
        Me.PlotFT8ToolStripMenuItem.Name = "PlotFT8ToolStripMenuItem"
        Me.PlotFT8ToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.PlotFT8ToolStripMenuItem.Text = "Plot FT8"
        '
        'AllRecordsToolStripMenuItem
        '
        Me.AllRecordsToolStripMenuItem.Name = "AllRecordsToolStripMenuItem"
        Me.AllRecordsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AllRecordsToolStripMenuItem.Text = "All Records"
        '
        'ClearMapToolStripMenuItem
        '
        Me.ClearMapToolStripMenuItem.Name = "ClearMapToolStripMenuItem"
        Me.ClearMapToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.ClearMapToolStripMenuItem.Text = "Clear Map"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 406)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 12)
        Me.Label1.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(145, 428)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 247)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 271)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 297)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(29, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(546, 405)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 12)
        Me.Label10.TabIndex = 15
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(587, 369)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 12)
        Me.Label11.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(500, 387)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 12)
        Me.Label12.TabIndex = 17
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(725, 27)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 12)
        Me.Label14.TabIndex = 19
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(800, 421)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map it! v1.0 - Alex 0X/AB1CDE & Sam 0Y1ZZ - www.station.example"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
