Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbPATCHdec As System.Windows.Forms.Label
    Friend WithEvents lbPATCHstr As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbLibrary_filename As System.Windows.Forms.TextBox
    Friend WithEvents btLIBget As System.Windows.Forms.Button
    Friend WithEvents btLIBinsert As System.Windows.Forms.Button
    Friend WithEvents tbPatch_comment As System.Windows.Forms.TextBox
    Friend WithEvents btAbout As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbAdvance As System.Windows.Forms.Label
    Friend WithEvents lbInsert As System.Windows.Forms.Label
    Friend WithEvents lbDebug As System.Windows.Forms.Label
    Friend WithEvents cbDebug As System.Windows.Forms.CheckBox
    Friend WithEvents gbLIB As System.Windows.Forms.GroupBox
    Friend WithEvents btLIBnew As System.Windows.Forms.Button
End Class
