Partial Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm

#Region "Vom Windows Form Designer generierter Code"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigHZMCAN))
		Me.TabPage1.TabIndex = 1
		Me.TabPage1.Text = "Allgemein"
		Me.TabPage2.Controls.Add(Me._fraHZMCANConfig_2)
		Me.TabPage2.Location = New System.Drawing.Point(2, 25)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Size = New System.Drawing.Size(722, 501)
		Me.TabPage2.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage2.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage2.TabIndex = 2
		Me.TabPage2.Text = "NORROLIX-CAN DC"
		Me.TabPage3.Controls.Add(Me._fraHZMCANConfig_3)
		Me.TabPage3.Location = New System.Drawing.Point(2, 25)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Size = New System.Drawing.Size(722, 501)
		Me.TabPage3.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage3.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage3.TabIndex = 3
		Me.TabPage3.Text = "NORROLIX-CAN GC"
		Me.TabPage4.Controls.Add(Me._chkHZMCANActiv_2)
		Me.TabPage4.Controls.Add(Me.fraPEActiv)
		Me.TabPage4.Location = New System.Drawing.Point(2, 25)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Size = New System.Drawing.Size(722, 501)
		Me.TabPage4.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage4.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage4.TabIndex = 4
		Me.TabPage4.Text = "NORROLIX-CAN PE"
		Me.TabPage5.Controls.Add(Me._fraHZMCANConfig_5)
		Me.TabPage5.Location = New System.Drawing.Point(2, 25)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Size = New System.Drawing.Size(722, 501)
		Me.TabPage5.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage5.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage5.TabIndex = 5
		Me.TabPage5.Text = "NORROLIX-CAN IM"
		Me.TabPage6.Controls.Add(Me._fraHZMCANConfig_6)
		Me.TabPage6.Location = New System.Drawing.Point(2, 25)
		Me.TabPage6.Name = "TabPage6"
		Me.TabPage6.Size = New System.Drawing.Size(722, 501)
		Me.TabPage6.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage6.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage6.TabIndex = 6
		Me.TabPage6.Text = "NORROLIX-CAN MC"
		Me.TabPage7.Controls.Add(Me._chkHZMCANActiv_5)
		Me.TabPage7.Controls.Add(Me.fraACActiv)
		Me.TabPage7.Location = New System.Drawing.Point(2, 25)
		Me.TabPage7.Name = "TabPage7"
		Me.TabPage7.Size = New System.Drawing.Size(722, 501)
		Me.TabPage7.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage7.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage7.TabIndex = 7
		Me.TabPage7.Text = "NORROLIX-CAN AC"
		Me._fraHZMCANConfig_8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me._fraHZMCANConfig_8.Controls.Add(Me._chkHZMCANActiv_6)
		Me._fraHZMCANConfig_8.Controls.Add(Me.fraCMActiv)
		Me._fraHZMCANConfig_8.Location = New System.Drawing.Point(2, 25)
		Me._fraHZMCANConfig_8.Name = "_fraHZMCANConfig_8"
		Me._fraHZMCANConfig_8.Size = New System.Drawing.Size(722, 501)
		Me._fraHZMCANConfig_8.TabForeColor = System.Drawing.SystemColors.ControlText
		Me._fraHZMCANConfig_8.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me._fraHZMCANConfig_8.TabIndex = 8
		Me._fraHZMCANConfig_8.Text = "NORROLIX-CAN CM"
		Me._chkHZMCANActiv_6.AutoSize = True
		Me._chkHZMCANActiv_6.BackColor = System.Drawing.SystemColors.Control
		Me._chkHZMCANActiv_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkHZMCANActiv_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me.chkSenden.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_6, CType(6, Short))
		Me._chkHZMCANActiv_6.Location = New System.Drawing.Point(18, 8)
		Me._chkHZMCANActiv_6.Name = "_chkHZMCANActiv_6"
		Me._chkHZMCANActiv_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkHZMCANActiv_6.Size = New System.Drawing.Size(283, 17)
		Me._chkHZMCANActiv_6.TabIndex = 22
		Me._chkHZMCANActiv_6.Tag = "access"
		Me._chkHZMCANActiv_6.Text = "Aktivierung der CM Kommunikation (Reset erforderlich)"
		Me._chkHZMCANActiv_6.UseVisualStyleBackColor = False
		Me.TabPage9.Controls.Add(Me._fraHZMCANConfig_9)
		Me.TabPage9.Location = New System.Drawing.Point(2, 25)
		Me.TabPage9.Name = "TabPage9"
		Me.TabPage9.Size = New System.Drawing.Size(722, 501)
		Me.TabPage9.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage9.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage9.TabIndex = 9
		Me.TabPage9.Text = "NORROLIX-CAN 7"
		Me.TabPage10.Controls.Add(Me._fraHZMCANConfig_11)
		Me.TabPage10.Location = New System.Drawing.Point(2, 25)
		Me.TabPage10.Name = "TabPage10"
		Me.TabPage10.Size = New System.Drawing.Size(722, 501)
		Me.TabPage10.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage10.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage10.TabIndex = 10
		Me.TabPage10.Text = "NORROLIX-CAN 8"
		Me.TabPage11.Controls.Add(Me._fraHZMCANConfig_12)
		Me.TabPage11.Location = New System.Drawing.Point(2, 25)
		Me.TabPage11.Name = "TabPage11"
		Me.TabPage11.Size = New System.Drawing.Size(722, 501)
		Me.TabPage11.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage11.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage11.TabIndex = 11
		Me.TabPage11.Text = "NORROLIX-CAN 9"
		Me.TabPage12.Controls.Add(Me._fraHZMCANConfig_13)
		Me.TabPage12.Location = New System.Drawing.Point(2, 25)
		Me.TabPage12.Name = "TabPage12"
		Me.TabPage12.Size = New System.Drawing.Size(722, 501)
		Me.TabPage12.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage12.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage12.TabIndex = 12
		Me.TabPage12.Text = "NORROLIX-CAN 10"
		Me.TabPage13.Controls.Add(Me._fraHZMCANConfig_14)
		Me.TabPage13.Location = New System.Drawing.Point(2, 25)
		Me.TabPage13.Name = "TabPage13"
		Me.TabPage13.Size = New System.Drawing.Size(722, 501)
		Me.TabPage13.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage13.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage13.TabIndex = 13
		Me.TabPage13.Text = "NORROLIX-CAN 11"
		Me.TabPage14.Controls.Add(Me._fraHZMCANConfig_15)
		Me.TabPage14.Location = New System.Drawing.Point(2, 25)
		Me.TabPage14.Name = "TabPage14"
		Me.TabPage14.Size = New System.Drawing.Size(722, 501)
		Me.TabPage14.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage14.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage14.TabIndex = 14
		Me.TabPage14.Text = "NORROLIX-CAN 12"
		Me.TabPage15.Controls.Add(Me._fraHZMCANConfig_16)
		Me.TabPage15.Location = New System.Drawing.Point(2, 25)
		Me.TabPage15.Name = "TabPage15"
		Me.TabPage15.Size = New System.Drawing.Size(722, 501)
		Me.TabPage15.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage15.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage15.TabIndex = 15
		Me.TabPage15.Text = "NORROLIX-CAN 13"
		Me.TabPage16.Controls.Add(Me._fraHZMCANConfig_17)
		Me.TabPage16.Location = New System.Drawing.Point(2, 25)
		Me.TabPage16.Name = "TabPage16"
		Me.TabPage16.Size = New System.Drawing.Size(722, 501)
		Me.TabPage16.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage16.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage16.TabIndex = 16
		Me.TabPage16.Text = "NORROLIX-CAN 14"
		Me.TabPage17.Controls.Add(Me.txtAllError)
		Me.TabPage17.Controls.Add(Me._fraAllValue_5)
		Me.TabPage17.Controls.Add(Me._fraAllValue_4)
		Me.TabPage17.Controls.Add(Me._fraAllValue_3)
		Me.TabPage17.Controls.Add(Me._fraAllValue_2)
		Me.TabPage17.Controls.Add(Me._fraAllValue_1)
		Me.TabPage17.Controls.Add(Me._fraAllValue_0)
		Me.TabPage17.Controls.Add(Me._fraHZMCANConfig_18)
		Me.TabPage17.Location = New System.Drawing.Point(2, 25)
		Me.TabPage17.Name = "TabPage17"
		Me.TabPage17.Size = New System.Drawing.Size(722, 501)
		Me.TabPage17.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage17.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage17.TabIndex = 17
		Me.TabPage17.Text = "NORROLIX-CAN ALL"
		Me.TabPage18.Controls.Add(Me.txtAllErrorSensors)
		Me.TabPage18.Controls.Add(Me._fraAllValueSensors_2)
		Me.TabPage18.Controls.Add(Me._fraAllValueSensors_1)
		Me.TabPage18.Controls.Add(Me._fraAllValueSensors_0)
		Me.TabPage18.Location = New System.Drawing.Point(2, 25)
		Me.TabPage18.Name = "TabPage18"
		Me.TabPage18.Size = New System.Drawing.Size(722, 501)
		Me.TabPage18.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.TabPage18.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.TabPage18.TabIndex = 18
		Me.TabPage18.Text = "NORROLIX-CAN ALL Sensors"
		Me.flxCMSend.BackColor = System.Drawing.Color.White
		Me.flxCMSend.ColumnInfo = "10,1,0,0,0,-1,Columns:"
		Me.flxCMSend.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Off
		Me.flxCMSend.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.flxCMSend.ColumnPickerInfo.ShowToolButton = False
		Me.flxCMSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
		Me.flxCMSend.Location = New System.Drawing.Point(141, 385)
		Me.flxCMSend.Name = "flxCMSend"
		Me.flxCMSend.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Both
		Me.flxCMSend.Size = New System.Drawing.Size(240, 150)
		Me.flxCMSend.StyleInfo = resources.GetString("flxCMSend.StyleInfo")
		Me.flxCMSend.TabIndex = 1
		Me.flxCMSend.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(730, 578)
		Me.Controls.Add(Me.tabHZMCAN)
		Me.Controls.Add(Me.cmdClose)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 15)
		Me.MinimumSize = New System.Drawing.Size(746, 616)
		Me.Name = "frmConfigHZMCAN"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "NORROLIX-CAN Configuration"
		Me.fraCMSend.ResumeLayout(False)
		CType(Me.flxSendCM, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraHZMCANConfig_6.ResumeLayout(False)
		Me._fraHZMCANConfig_5.ResumeLayout(False)
		Me.fraCMActiv.ResumeLayout(False)
		Me.fraCMActiv.PerformLayout()
		Me.fraCMReceive.ResumeLayout(False)
		CType(Me.flxReceiveCM, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraHZMCANConfig_3.ResumeLayout(False)
		Me._fraHZMCANConfig_2.ResumeLayout(False)
		Me.fraPEActiv.ResumeLayout(False)
		Me.fraPEs.ResumeLayout(False)
		Me.tsPEModule.ResumeLayout(False)
		Me.tsPEModule.PerformLayout()
		Me.fraPEConfig.ResumeLayout(False)
		Me.fraPEConfig.PerformLayout()
		Me.fraPESettings.ResumeLayout(False)
		Me.fraPESettings.PerformLayout()
		Me.fraPEConfigErrors.ResumeLayout(False)
		Me.fraSend.ResumeLayout(False)
		Me.fraPEOutOn.ResumeLayout(False)
		Me.fraPEConfigAll.ResumeLayout(False)
		Me.fraReceive.ResumeLayout(False)
		Me.fraPEErrorFatal.ResumeLayout(False)
		Me.fraSendRate.ResumeLayout(False)
		Me.fraSendRate.PerformLayout()
		CType(Me.sevPETypeList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraHZMCANConfig_1.ResumeLayout(False)
		Me.fraHZMCANActiv.ResumeLayout(False)
		Me.fraHZMCANActiv.PerformLayout()
		Me.fraCanCtrl.ResumeLayout(False)
		Me.tsCANControl.ResumeLayout(False)
		Me.tsCANControl.PerformLayout()
		Me.fraCanBaudrate.ResumeLayout(False)
		Me.fraBaudrate.ResumeLayout(False)
		Me.fraBaudrate.PerformLayout()
		Me.fraSegmente.ResumeLayout(False)
		Me.fraSegmente.PerformLayout()
		Me.fraConfigGeneral.ResumeLayout(False)
		Me.fraConfigGeneral.PerformLayout()
		Me.fraCANErrors.ResumeLayout(False)
		CType(Me.sevErrList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraNetworkScan.ResumeLayout(False)
		CType(Me.sevNetList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraBedeutung.ResumeLayout(False)
		Me.fraBedeutung.PerformLayout()
		Me.fraACActiv.ResumeLayout(False)
		Me.fraAllACModules.ResumeLayout(False)
		Me.fraACErrorFatal.ResumeLayout(False)
		CType(Me.sevACTypeList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraACs.ResumeLayout(False)
		Me.tsACModule.ResumeLayout(False)
		Me.tsACModule.PerformLayout()
		Me.fraACConfig.ResumeLayout(False)
		Me.fraACConfig.PerformLayout()
		Me.fraACConfigErrors.ResumeLayout(False)
		Me.fraACSettings.ResumeLayout(False)
		Me.fraACSettings.PerformLayout()
		Me._fraHZMCANConfig_9.ResumeLayout(False)
		Me._fraHZMCANConfig_11.ResumeLayout(False)
		Me._fraHZMCANConfig_12.ResumeLayout(False)
		Me._fraHZMCANConfig_13.ResumeLayout(False)
		Me._fraHZMCANConfig_14.ResumeLayout(False)
		Me._fraHZMCANConfig_15.ResumeLayout(False)
		Me._fraHZMCANConfig_16.ResumeLayout(False)
		Me._fraHZMCANConfig_17.ResumeLayout(False)
		Me._fraAllValue_5.ResumeLayout(False)
		Me._fraAllValue_5.PerformLayout()
		Me._fraAllValue_4.ResumeLayout(False)
		Me._fraAllValue_4.PerformLayout()
		Me._fraAllValue_3.ResumeLayout(False)
		Me._fraAllValue_3.PerformLayout()
		Me._fraAllValue_2.ResumeLayout(False)
		Me._fraAllValue_2.PerformLayout()
		Me._fraEmpfangen_2.ResumeLayout(False)
		Me._fraEmpfangen_2.PerformLayout()
		Me._fraAllValue_1.ResumeLayout(False)
		Me._fraAllValue_1.PerformLayout()
		Me._fraEmpfangen_1.ResumeLayout(False)
		Me._fraEmpfangen_1.PerformLayout()
		Me._fraAllValue_0.ResumeLayout(False)
		Me._fraAllValue_0.PerformLayout()
		Me._fraEmpfangen_0.ResumeLayout(False)
		Me._fraEmpfangen_0.PerformLayout()
		Me._fraHZMCANConfig_18.ResumeLayout(False)
		Me._fraAllValueSensors_2.ResumeLayout(False)
		Me._fraAllValueSensors_2.PerformLayout()
		Me._fraEmpfangenSensors_2.ResumeLayout(False)
		Me._fraEmpfangenSensors_2.PerformLayout()
		Me._fraAllValueSensors_1.ResumeLayout(False)
		Me._fraAllValueSensors_1.PerformLayout()
		Me._fraEmpfangenSensors_1.ResumeLayout(False)
		Me._fraEmpfangenSensors_1.PerformLayout()
		Me._fraAllValueSensors_0.ResumeLayout(False)
		Me._fraAllValueSensors_0.PerformLayout()
		Me._fraEmpfangenSensors_0.ResumeLayout(False)
		Me._fraEmpfangenSensors_0.PerformLayout()
		CType(Me.tabHZMCAN, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabHZMCAN.ResumeLayout(False)
		Me.TabPage0.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage2.ResumeLayout(False)
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage4.ResumeLayout(False)
		Me.TabPage5.ResumeLayout(False)
		Me.TabPage6.ResumeLayout(False)
		Me.TabPage7.ResumeLayout(False)
		Me.TabPage7.PerformLayout()
		Me._fraHZMCANConfig_8.ResumeLayout(False)
		Me._fraHZMCANConfig_8.PerformLayout()
		Me.TabPage9.ResumeLayout(False)
		Me.TabPage10.ResumeLayout(False)
		Me.TabPage11.ResumeLayout(False)
		Me.TabPage12.ResumeLayout(False)
		Me.TabPage13.ResumeLayout(False)
		Me.TabPage14.ResumeLayout(False)
		Me.TabPage15.ResumeLayout(False)
		Me.TabPage16.ResumeLayout(False)
		Me.TabPage17.ResumeLayout(False)
		Me.TabPage17.PerformLayout()
		Me.TabPage18.ResumeLayout(False)
		Me.TabPage18.PerformLayout()
		CType(Me.flxCMSend, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
