Partial Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents __DataImport1 As ZenneNor.DataFileLoader2008
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxShortScenarioDescription As System.Windows.Forms.TextBox
    Friend WithEvents label_STD_ShortDescription As System.Windows.Forms.Label
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents mu_LableLoading As System.Windows.Forms.Label
    Friend WithEvents ExplorerBar1 As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents ExplorerBarContainerControl1 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl2 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl3 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UiRadioButtonDelete As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonUpsert As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonInsert As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonUpdate As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiCheckBoxRestoreFile As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxProcessBlank As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonGetMetaData As Janus.Windows.EditControls.UIButton
    Friend WithEvents bMassUpdate As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ExplorerBarContainerControl4 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents lblmuStatus As System.Windows.Forms.Label
    Friend WithEvents UiProgressBarStatus As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents UiCheckBoxUseBulk As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents ImageListMassEffectNew As System.Windows.Forms.ImageList
    Friend WithEvents TvDestination As LidorSystems.IntegralUI.Lists.TreeView
    Friend WithEvents TvSource As LidorSystems.IntegralUI.Lists.TreeView
    Friend WithEvents UiRadioButtonExport As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiCheckBoxHardDelete As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents muDestNodeMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents IntegerUpDownEnd As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents IntegerUpDownStart As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents bStop As Janus.Windows.EditControls.UIButton
    Friend WithEvents massEffectTimer As System.Windows.Forms.Timer
    Friend WithEvents UiGroupBoxErrorInfo As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonShowErrors As Janus.Windows.EditControls.UIButton
End Class
