Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As Timer
    Friend WithEvents QRZCQxmlToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WebBrowser6 As WebBrowser
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Label8 As Label
    Friend WithEvents Timer3 As Timer
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents WebBrowser7 As WebBrowser
    Friend WithEvents UtilityProgramForLogger32ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer4 As Timer
    Friend WithEvents Timer5 As Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents Timer6 As Timer
    Friend WithEvents Timer7 As Timer
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CheckCallWindowFontToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FontDialog2 As FontDialog
    Friend WithEvents CheckCallWindpwForecolorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents Label13 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
