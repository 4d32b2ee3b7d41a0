<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustEngineOpTime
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

        Me.fraActOperationTime = New System.Windows.Forms.GroupBox()
        Me.lblTimePlace3 = New System.Windows.Forms.Label()
        Me.lblTimePlace2 = New System.Windows.Forms.Label()
        Me.lblTimePlace4 = New System.Windows.Forms.Label()
        Me.lblTimePlace5 = New System.Windows.Forms.Label()
        Me.lblTimePlace6 = New System.Windows.Forms.Label()
        Me.lblTimePlace7 = New System.Windows.Forms.Label()
        Me.lblTimePlace8 = New System.Windows.Forms.Label()
        Me.lblTimePlace1 = New System.Windows.Forms.Label()
        Me.lblTimePlace0 = New System.Windows.Forms.Label()
        Me.lblSecondAct = New System.Windows.Forms.Label()
        Me.lblHourAct = New System.Windows.Forms.Label()
        Me.cmdCurrHoursClear = New System.Windows.Forms.Button()
        Me.fraNewOperationTime = New System.Windows.Forms.GroupBox()
        Me.upDownTimePlace3 = New FenneVik.UserDropDown()
        Me.upDownTimePlace2 = New FenneVik.UserDropDown()
        Me.upDownTimePlace0 = New FenneVik.UserDropDown()
        Me.upDownTimePlace1 = New FenneVik.UserDropDown()
        Me.upDownTimePlace4 = New FenneVik.UserDropDown()
        Me.upDownTimePlace5 = New FenneVik.UserDropDown()
        Me.upDownTimePlace6 = New FenneVik.UserDropDown()
        Me.upDownTimePlace7 = New FenneVik.UserDropDown()
        Me.upDownTimePlace8 = New FenneVik.UserDropDown()
        Me.lblSecund = New System.Windows.Forms.Label()
        Me.lblHour = New System.Windows.Forms.Label()
        Me.cmdAsjust = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.tabOperationHours = New C1.Win.C1Command.C1DockingTab()
        Me.tabPageCommon = New C1.Win.C1Command.C1DockingTabPage()
        Me.tabPageDFHours = New C1.Win.C1Command.C1DockingTabPage()
        Me.fraCommon = New System.Windows.Forms.Panel()
        Me.fraActOperationTime.SuspendLayout()
        Me.fraNewOperationTime.SuspendLayout()
        CType(Me.tabOperationHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOperationHours.SuspendLayout()
        Me.fraCommon.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraActOperationTime
        '
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace3)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace2)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace4)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace5)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace6)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace7)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace8)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace1)
        Me.fraActOperationTime.Controls.Add(Me.lblTimePlace0)
        Me.fraActOperationTime.Controls.Add(Me.lblSecondAct)
        Me.fraActOperationTime.Controls.Add(Me.lblHourAct)
        Me.fraActOperationTime.Location = New System.Drawing.Point(5, 3)
        Me.fraActOperationTime.Name = "fraActOperationTime"
        Me.fraActOperationTime.Size = New System.Drawing.Size(348, 50)
        Me.fraActOperationTime.TabIndex = 3
        Me.fraActOperationTime.TabStop = False
        Me.fraActOperationTime.Text = "Aktuelle Werte"
        '
        'lblTimePlace3
        '
        Me.lblTimePlace3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace3.Location = New System.Drawing.Point(203, 24)
        Me.lblTimePlace3.Name = "lblTimePlace3"
        Me.lblTimePlace3.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace3.TabIndex = 43
        Me.lblTimePlace3.Text = "9"
        Me.lblTimePlace3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace3.UseCompatibleTextRendering = True
        '
        'lblTimePlace2
        '
        Me.lblTimePlace2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace2.Location = New System.Drawing.Point(234, 24)
        Me.lblTimePlace2.Name = "lblTimePlace2"
        Me.lblTimePlace2.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace2.TabIndex = 42
        Me.lblTimePlace2.Text = "9"
        Me.lblTimePlace2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace2.UseCompatibleTextRendering = True
        '
        'lblTimePlace4
        '
        Me.lblTimePlace4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace4.Location = New System.Drawing.Point(148, 24)
        Me.lblTimePlace4.Name = "lblTimePlace4"
        Me.lblTimePlace4.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace4.TabIndex = 41
        Me.lblTimePlace4.Text = "9"
        Me.lblTimePlace4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace4.UseCompatibleTextRendering = True
        '
        'lblTimePlace5
        '
        Me.lblTimePlace5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace5.Location = New System.Drawing.Point(114, 24)
        Me.lblTimePlace5.Name = "lblTimePlace5"
        Me.lblTimePlace5.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace5.TabIndex = 40
        Me.lblTimePlace5.Text = "9"
        Me.lblTimePlace5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace5.UseCompatibleTextRendering = True
        '
        'lblTimePlace6
        '
        Me.lblTimePlace6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace6.Location = New System.Drawing.Point(80, 24)
        Me.lblTimePlace6.Name = "lblTimePlace6"
        Me.lblTimePlace6.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace6.TabIndex = 39
        Me.lblTimePlace6.Text = "9"
        Me.lblTimePlace6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace6.UseCompatibleTextRendering = True
        '
        'lblTimePlace7
        '
        Me.lblTimePlace7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace7.Location = New System.Drawing.Point(46, 24)
        Me.lblTimePlace7.Name = "lblTimePlace7"
        Me.lblTimePlace7.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace7.TabIndex = 38
        Me.lblTimePlace7.Text = "9"
        Me.lblTimePlace7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace7.UseCompatibleTextRendering = True
        '
        'lblTimePlace8
        '
        Me.lblTimePlace8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace8.Location = New System.Drawing.Point(12, 24)
        Me.lblTimePlace8.Name = "lblTimePlace8"
        Me.lblTimePlace8.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace8.TabIndex = 37
        Me.lblTimePlace8.Text = "9"
        Me.lblTimePlace8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace8.UseCompatibleTextRendering = True
        '
        'lblTimePlace1
        '
        Me.lblTimePlace1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace1.Location = New System.Drawing.Point(265, 24)
        Me.lblTimePlace1.Name = "lblTimePlace1"
        Me.lblTimePlace1.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace1.TabIndex = 36
        Me.lblTimePlace1.Text = "9"
        Me.lblTimePlace1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace1.UseCompatibleTextRendering = True
        '
        'lblTimePlace0
        '
        Me.lblTimePlace0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimePlace0.Location = New System.Drawing.Point(296, 24)
        Me.lblTimePlace0.Name = "lblTimePlace0"
        Me.lblTimePlace0.Size = New System.Drawing.Size(22, 20)
        Me.lblTimePlace0.TabIndex = 34
        Me.lblTimePlace0.Text = "9"
        Me.lblTimePlace0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTimePlace0.UseCompatibleTextRendering = True
        '
        'lblSecondAct
        '
        Me.lblSecondAct.AutoSize = True
        Me.lblSecondAct.Location = New System.Drawing.Point(328, 28)
        Me.lblSecondAct.Name = "lblSecondAct"
        Me.lblSecondAct.Size = New System.Drawing.Size(14, 13)
        Me.lblSecondAct.TabIndex = 35
        Me.lblSecondAct.Text = "S"
        '
        'lblHourAct
        '
        Me.lblHourAct.AutoSize = True
        Me.lblHourAct.Location = New System.Drawing.Point(176, 28)
        Me.lblHourAct.Name = "lblHourAct"
        Me.lblHourAct.Size = New System.Drawing.Size(15, 13)
        Me.lblHourAct.TabIndex = 27
        Me.lblHourAct.Text = "H"
        '
        'cmdCurrHoursClear
        '
        Me.cmdCurrHoursClear.Location = New System.Drawing.Point(202, 162)
        Me.cmdCurrHoursClear.Name = "cmdCurrHoursClear"
        Me.cmdCurrHoursClear.Size = New System.Drawing.Size(150, 24)
        Me.cmdCurrHoursClear.TabIndex = 2
        Me.cmdCurrHoursClear.Text = "Zähler zurücksetzen"
        Me.cmdCurrHoursClear.UseVisualStyleBackColor = True
        '
        'fraNewOperationTime
        '
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace3)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace2)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace0)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace1)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace4)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace5)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace6)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace7)
        Me.fraNewOperationTime.Controls.Add(Me.upDownTimePlace8)
        Me.fraNewOperationTime.Controls.Add(Me.lblSecund)
        Me.fraNewOperationTime.Controls.Add(Me.lblHour)
        Me.fraNewOperationTime.Location = New System.Drawing.Point(3, 59)
        Me.fraNewOperationTime.Name = "fraNewOperationTime"
        Me.fraNewOperationTime.Size = New System.Drawing.Size(350, 97)
        Me.fraNewOperationTime.TabIndex = 0
        Me.fraNewOperationTime.TabStop = False
        Me.fraNewOperationTime.Text = "Neue Werte"
        '
        'upDownTimePlace3
        '
        Me.upDownTimePlace3.AutoSize = True
        Me.upDownTimePlace3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace3.CommonValue = 0
        Me.upDownTimePlace3.Location = New System.Drawing.Point(203, 17)
        Me.upDownTimePlace3.MaxValue = 9
        Me.upDownTimePlace3.MinValue = 0
        Me.upDownTimePlace3.Name = "upDownTimePlace3"
        Me.upDownTimePlace3.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace3.TabIndex = 32
        '
        'upDownTimePlace2
        '
        Me.upDownTimePlace2.AutoSize = True
        Me.upDownTimePlace2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace2.CommonValue = 0
        Me.upDownTimePlace2.Location = New System.Drawing.Point(234, 17)
        Me.upDownTimePlace2.MaxValue = 9
        Me.upDownTimePlace2.MinValue = 0
        Me.upDownTimePlace2.Name = "upDownTimePlace2"
        Me.upDownTimePlace2.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace2.TabIndex = 33
        '
        'upDownTimePlace0
        '
        Me.upDownTimePlace0.AutoSize = True
        Me.upDownTimePlace0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace0.CommonValue = 0
        Me.upDownTimePlace0.Location = New System.Drawing.Point(296, 17)
        Me.upDownTimePlace0.MaxValue = 9
        Me.upDownTimePlace0.MinValue = 0
        Me.upDownTimePlace0.Name = "upDownTimePlace0"
        Me.upDownTimePlace0.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace0.TabIndex = 35
        '
        'upDownTimePlace1
        '
        Me.upDownTimePlace1.AutoSize = True
        Me.upDownTimePlace1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace1.CommonValue = 0
        Me.upDownTimePlace1.Location = New System.Drawing.Point(265, 17)
        Me.upDownTimePlace1.MaxValue = 9
        Me.upDownTimePlace1.MinValue = 0
        Me.upDownTimePlace1.Name = "upDownTimePlace1"
        Me.upDownTimePlace1.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace1.TabIndex = 34
        '
        'upDownTimePlace4
        '
        Me.upDownTimePlace4.AutoSize = True
        Me.upDownTimePlace4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace4.CommonValue = 0
        Me.upDownTimePlace4.Location = New System.Drawing.Point(146, 17)
        Me.upDownTimePlace4.MaxValue = 9
        Me.upDownTimePlace4.MinValue = 0
        Me.upDownTimePlace4.Name = "upDownTimePlace4"
        Me.upDownTimePlace4.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace4.TabIndex = 31
        '
        'upDownTimePlace5
        '
        Me.upDownTimePlace5.AutoSize = True
        Me.upDownTimePlace5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace5.CommonValue = 0
        Me.upDownTimePlace5.Location = New System.Drawing.Point(112, 17)
        Me.upDownTimePlace5.MaxValue = 9
        Me.upDownTimePlace5.MinValue = 0
        Me.upDownTimePlace5.Name = "upDownTimePlace5"
        Me.upDownTimePlace5.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace5.TabIndex = 30
        '
        'upDownTimePlace6
        '
        Me.upDownTimePlace6.AutoSize = True
        Me.upDownTimePlace6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace6.CommonValue = 0
        Me.upDownTimePlace6.Location = New System.Drawing.Point(78, 17)
        Me.upDownTimePlace6.MaxValue = 9
        Me.upDownTimePlace6.MinValue = 0
        Me.upDownTimePlace6.Name = "upDownTimePlace6"
        Me.upDownTimePlace6.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace6.TabIndex = 29
        '
        'upDownTimePlace7
        '
        Me.upDownTimePlace7.AutoSize = True
        Me.upDownTimePlace7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace7.CommonValue = 0
        Me.upDownTimePlace7.Location = New System.Drawing.Point(44, 17)
        Me.upDownTimePlace7.MaxValue = 9
        Me.upDownTimePlace7.MinValue = 0
        Me.upDownTimePlace7.Name = "upDownTimePlace7"
        Me.upDownTimePlace7.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace7.TabIndex = 28
        '
        'upDownTimePlace8
        '
        Me.upDownTimePlace8.AutoSize = True
        Me.upDownTimePlace8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.upDownTimePlace8.CommonValue = 0
        Me.upDownTimePlace8.Location = New System.Drawing.Point(10, 17)
        Me.upDownTimePlace8.MaxValue = 9
        Me.upDownTimePlace8.MinValue = 0
        Me.upDownTimePlace8.Name = "upDownTimePlace8"
        Me.upDownTimePlace8.Size = New System.Drawing.Size(31, 74)
        Me.upDownTimePlace8.TabIndex = 27
        '
        'lblSecund
        '
        Me.lblSecund.AutoSize = True
        Me.lblSecund.Location = New System.Drawing.Point(328, 46)
        Me.lblSecund.Name = "lblSecund"
        Me.lblSecund.Size = New System.Drawing.Size(14, 13)
        Me.lblSecund.TabIndex = 26
        Me.lblSecund.Text = "S"
        '
        'lblHour
        '
        Me.lblHour.AutoSize = True
        Me.lblHour.Location = New System.Drawing.Point(176, 46)
        Me.lblHour.Name = "lblHour"
        Me.lblHour.Size = New System.Drawing.Size(15, 13)
        Me.lblHour.TabIndex = 7
        Me.lblHour.Text = "H"
        '
        'cmdAsjust
        '
        Me.cmdAsjust.Location = New System.Drawing.Point(3, 162)
        Me.cmdAsjust.Name = "cmdAsjust"
        Me.cmdAsjust.Size = New System.Drawing.Size(150, 24)
        Me.cmdAsjust.TabIndex = 1
        Me.cmdAsjust.Text = "Zähler aktualisieren"
        Me.cmdAsjust.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(276, 229)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(82, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'tabOperationHours
        '
        Me.tabOperationHours.Controls.Add(Me.tabPageCommon)
        Me.tabOperationHours.Controls.Add(Me.tabPageDFHours)
        Me.tabOperationHours.Location = New System.Drawing.Point(6, 3)
        Me.tabOperationHours.Name = "tabOperationHours"
        Me.tabOperationHours.Size = New System.Drawing.Size(353, 26)
        Me.tabOperationHours.TabIndex = 10
        Me.tabOperationHours.Tag = ""
        '
        'tabPageCommon
        '
        Me.tabPageCommon.Location = New System.Drawing.Point(1, 24)
        Me.tabPageCommon.Name = "tabPageCommon"
        Me.tabPageCommon.Size = New System.Drawing.Size(351, 1)
        Me.tabPageCommon.TabIndex = 0
        Me.tabPageCommon.Text = "Betriebsstunden"
        '
        'tabPageDFHours
        '
        Me.tabPageDFHours.Location = New System.Drawing.Point(1, 24)
        Me.tabPageDFHours.Name = "tabPageDFHours"
        Me.tabPageDFHours.Size = New System.Drawing.Size(351, 1)
        Me.tabPageDFHours.TabIndex = 1
        Me.tabPageDFHours.Text = "DF-Betriebsstunden"
        '
        'fraCommon
        '
        Me.fraCommon.Controls.Add(Me.fraActOperationTime)
        Me.fraCommon.Controls.Add(Me.cmdAsjust)
        Me.fraCommon.Controls.Add(Me.cmdCurrHoursClear)
        Me.fraCommon.Controls.Add(Me.fraNewOperationTime)
        Me.fraCommon.Location = New System.Drawing.Point(6, 30)
        Me.fraCommon.Name = "fraCommon"
        Me.fraCommon.Size = New System.Drawing.Size(356, 193)
        Me.fraCommon.TabIndex = 8
        '
        'frmAdjustEngineOpTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(365, 259)
        Me.Controls.Add(Me.fraCommon)
        Me.Controls.Add(Me.tabOperationHours)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdjustEngineOpTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Betriebsstunden anpassen"
        Me.fraActOperationTime.ResumeLayout(False)
        Me.fraActOperationTime.PerformLayout()
        Me.fraNewOperationTime.ResumeLayout(False)
        Me.fraNewOperationTime.PerformLayout()
        CType(Me.tabOperationHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOperationHours.ResumeLayout(False)
        Me.fraCommon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents fraActOperationTime As System.Windows.Forms.GroupBox
    Private WithEvents lblSecondAct As System.Windows.Forms.Label
    Private WithEvents lblHourAct As System.Windows.Forms.Label
    Private WithEvents cmdCurrHoursClear As System.Windows.Forms.Button
    Private WithEvents fraNewOperationTime As System.Windows.Forms.GroupBox
    Private WithEvents lblSecund As System.Windows.Forms.Label
    Private WithEvents lblHour As System.Windows.Forms.Label
    Private WithEvents cmdAsjust As System.Windows.Forms.Button
    Friend WithEvents upDownTimePlace0 As UserDropDown
    Friend WithEvents upDownTimePlace1 As UserDropDown
    Friend WithEvents upDownTimePlace4 As UserDropDown
    Friend WithEvents upDownTimePlace5 As UserDropDown
    Friend WithEvents upDownTimePlace6 As UserDropDown
    Friend WithEvents upDownTimePlace7 As UserDropDown
    Friend WithEvents upDownTimePlace8 As UserDropDown
    Private WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents tabOperationHours As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tabPageCommon As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fraCommon As System.Windows.Forms.Panel
    Friend WithEvents tabPageDFHours As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents lblTimePlace4 As Label
    Private WithEvents lblTimePlace5 As Label
    Private WithEvents lblTimePlace6 As Label
    Private WithEvents lblTimePlace7 As Label
    Private WithEvents lblTimePlace8 As Label
    Private WithEvents lblTimePlace1 As Label
    Private WithEvents lblTimePlace0 As Label
    Private WithEvents lblTimePlace3 As Label
    Private WithEvents lblTimePlace2 As Label
    Friend WithEvents upDownTimePlace3 As UserDropDown
    Friend WithEvents upDownTimePlace2 As UserDropDown
End Class
