Namespace TordaNo
Partial Class frmparameters
    Inherits System.Windows.Forms.Form

    Friend WithEvents dataLockLevel As System.Windows.Forms.TextBox
    Friend WithEvents btnUploadSet3 As System.Windows.Forms.Button
    Friend WithEvents paraSet3Text As System.Windows.Forms.TextBox
    Friend WithEvents paraSet3CycleTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet3DAC As System.Windows.Forms.TextBox
    Friend WithEvents paraSet3DerTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet3IntTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet3Propband As System.Windows.Forms.TextBox
    Friend WithEvents btnUploadSet2 As System.Windows.Forms.Button
    Friend WithEvents paraSet2Text As System.Windows.Forms.TextBox
    Friend WithEvents paraSet2CycleTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet2DAC As System.Windows.Forms.TextBox
    Friend WithEvents paraSet2DerTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet2IntTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet2PropBand As System.Windows.Forms.TextBox
    Friend WithEvents btnUploadSet1 As System.Windows.Forms.Button
    Friend WithEvents paraSet1Text As System.Windows.Forms.TextBox
    Friend WithEvents paraSet1CycleTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet1DAC As System.Windows.Forms.TextBox
    Friend WithEvents paraSet1DerTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet1IntTime As System.Windows.Forms.TextBox
    Friend WithEvents paraSet1PropBand As System.Windows.Forms.TextBox
    Friend WithEvents gbxCommSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gbxRamping As System.Windows.Forms.GroupBox
    Friend WithEvents TabJ_GARLENOR As System.Windows.Forms.TabPage
    Friend WithEvents lblTransferProgress As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents dataSP2Mode As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents llbSP As System.Windows.Forms.LinkLabel
    Friend WithEvents dataVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents dataAddress As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dataHTAlarm As System.Windows.Forms.ListBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents dataLTAlarm As System.Windows.Forms.ListBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents llbZeroOffset As System.Windows.Forms.LinkLabel
    Friend WithEvents btnUnlockSpan As System.Windows.Forms.Button
    Friend WithEvents llbSpan As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSpanMessage As System.Windows.Forms.Label
    Friend WithEvents lblZeroMessage As System.Windows.Forms.Label
    Friend WithEvents btnUnlockZero As System.Windows.Forms.Button
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnSaveSet1 As System.Windows.Forms.Button
    Friend WithEvents btnSaveSet3 As System.Windows.Forms.Button
    Friend WithEvents btnSaveSet2 As System.Windows.Forms.Button
    Friend WithEvents btnLockLevel As System.Windows.Forms.Button
    Friend WithEvents llbLockLevel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents dataHTAction As System.Windows.Forms.ListBox
    Friend WithEvents Label77 As System.Windows.Forms.Label

End Class
End Namespace
