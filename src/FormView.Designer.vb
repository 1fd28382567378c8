Partial Class FormView
    Inherits System.Windows.Forms.Form

    Friend WithEvents BtnNewFile As System.Windows.Forms.Button
    Friend WithEvents BtnClearCurrent As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GBHorAlignement As System.Windows.Forms.GroupBox
    Friend WithEvents BtnModify As System.Windows.Forms.Button
    Friend WithEvents GBPrintPreview As System.Windows.Forms.GroupBox
    Friend WithEvents RBCartaLibera As System.Windows.Forms.RadioButton
    Friend WithEvents RBCarta6Pulsanti As System.Windows.Forms.RadioButton
    Friend WithEvents RBCarta3Pulsanti As System.Windows.Forms.RadioButton
    Friend WithEvents RBCartaModuloSingolo As System.Windows.Forms.RadioButton
    Friend WithEvents GBTipoCarta As System.Windows.Forms.GroupBox
    Friend WithEvents CBAutoSizeText As System.Windows.Forms.CheckBox
    Friend WithEvents CBAutoMinSizeText As System.Windows.Forms.CheckBox
    Friend WithEvents TBCartellinoA6 As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItemLangAuto As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangEN As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangFR As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangDE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangNL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemInfo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLang As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangIT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangPT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemLangES As System.Windows.Forms.MenuItem
    Friend WithEvents RBDymo24_6Pulsanti As System.Windows.Forms.RadioButton
    Friend WithEvents RBDymo24_3Pulsanti As System.Windows.Forms.RadioButton
    Friend WithEvents RBDymo12_6Pulsanti As System.Windows.Forms.RadioButton
    Friend WithEvents cbModules As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RBCartaQuadra As System.Windows.Forms.RadioButton
    Friend WithEvents TabQuadra As System.Windows.Forms.TabControl
    Friend WithEvents tabQuadra1 As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveInsertQuadra1 As System.Windows.Forms.Button
    Friend WithEvents TBQuadra1 As System.Windows.Forms.TextBox
    Friend WithEvents tabQuadra2 As System.Windows.Forms.TabPage
    Friend WithEvents TBQuadra2B As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveInsertQuadra2 As System.Windows.Forms.Button
    Friend WithEvents TBQuadra2A As System.Windows.Forms.TextBox
    Friend WithEvents tabQuadra4 As System.Windows.Forms.TabPage
    Friend WithEvents TBQuadra4D As System.Windows.Forms.TextBox
    Friend WithEvents TBQuadra4B As System.Windows.Forms.TextBox
    Friend WithEvents TBQuadra4C As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveInsertQuadra4 As System.Windows.Forms.Button
    Friend WithEvents TBQuadra4A As System.Windows.Forms.TextBox
    Friend WithEvents RBDymo12_3Pulsanti As System.Windows.Forms.RadioButton

End Class
