Partial Class frmGovernorInfo
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        bFormIsLoaded = False
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents lblSerialNo As Label
    Public WithEvents lblPPSNo As Label
    Public WithEvents lblBoardNo As Label
    Public WithEvents lblShowSerialNo As Label
    Public WithEvents lblShowPPSNo As Label
    Public WithEvents lblShowBoardNo As Label
    Public WithEvents fraHWIdent As GroupBox
    Public WithEvents _lblHWConfig_7 As Label
    Public WithEvents _lblShowHWConfig_7 As Label
    Public WithEvents _lblHWConfig_6 As Label
    Public WithEvents _lblShowHWConfig_6 As Label
    Public WithEvents _lblHWConfig_5 As Label
    Public WithEvents _lblShowHWConfig_5 As Label
    Public WithEvents _lblHWConfig_4 As Label
    Public WithEvents _lblShowHWConfig_4 As Label
    Public WithEvents _lblHWConfig_3 As Label
    Public WithEvents _lblShowHWConfig_3 As Label
    Public WithEvents _lblHWConfig_2 As Label
    Public WithEvents _lblShowHWConfig_2 As Label
    Public WithEvents _lblHWConfig_1 As Label
    Public WithEvents _lblShowHWConfig_1 As Label
    Public WithEvents fraHWConfig1 As Panel
    Public WithEvents _lblShowHWConfig_0 As Label
    Public WithEvents _lblHWConfig_0 As Label
    Public WithEvents fraHWConfig As GroupBox
    Public WithEvents _lblUnitConfigValue_14 As Label
    Public WithEvents _lblUnitConfigName_14 As Label
    Public WithEvents _lblUnitConfigValue_11 As Label
    Public WithEvents _lblUnitConfigName_11 As Label
    Public WithEvents _lblUnitConfigValue_0 As Label
    Public WithEvents _lblUnitConfigName_0 As Label
    Public WithEvents _fraUnitConfig_0 As GroupBox
    Public WithEvents _lblUnitConfigValue_13 As Label
    Public WithEvents _lblUnitConfigName_13 As Label
    Public WithEvents _lblUnitConfigValue_12 As Label
    Public WithEvents _lblUnitConfigName_12 As Label
    Public WithEvents _fraUnitConfig_3 As GroupBox
    Public WithEvents _lblUnitConfigValue_8 As Label
    Public WithEvents _lblUnitConfigName_8 As Label
    Public WithEvents _lblUnitConfigValue_7 As Label
    Public WithEvents _lblUnitConfigName_7 As Label
    Public WithEvents _lblUnitConfigValue_6 As Label
    Public WithEvents _lblUnitConfigName_6 As Label
    Public WithEvents _lblUnitConfigValue_5 As Label
    Public WithEvents _lblUnitConfigName_5 As Label
    Public WithEvents _lblUnitConfigValue_4 As Label
    Public WithEvents _lblUnitConfigName_4 As Label
    Public WithEvents _lblUnitConfigValue_3 As Label
    Public WithEvents _lblUnitConfigName_3 As Label
    Public WithEvents _lblUnitConfigValue_2 As Label
    Public WithEvents _lblUnitConfigName_2 As Label
    Public WithEvents _lblUnitConfigValue_1 As Label
    Public WithEvents _lblUnitConfigName_1 As Label
    Public WithEvents _lblUnitConfigValue_15 As Label
    Public WithEvents _lblUnitConfigName_15 As Label
    Public WithEvents _fraUnitConfig_2 As GroupBox
    Public WithEvents _lblUnitConfigValue_10 As Label
    Public WithEvents _lblUnitConfigName_10 As Label
    Public WithEvents _lblUnitConfigValue_9 As Label
    Public WithEvents _lblUnitConfigName_9 As Label
    Public WithEvents _fraUnitConfig_1 As GroupBox
    Public WithEvents cmdOk As Button
    Public WithEvents cmdPrint As Button
End Class
