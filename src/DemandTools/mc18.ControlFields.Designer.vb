Partial Class mc18
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents __Page1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents __Page2 As Janus.Windows.EditControls.UIGroupBox

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents __Control As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonPrev As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonNext As Janus.Windows.EditControls.UIButton
    Friend WithEvents FieldSelection1 As DemandTools.FieldSelection
    Friend WithEvents UiGroupBoxSelectObject As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxFieldsToShow As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxChangeObject As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonUseObject As Janus.Windows.EditControls.UIButton
    Friend WithEvents __Page3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SetCond181 As DemandTools.SetCond18
    Friend WithEvents UiGroupBoxSetCond As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents dupeTimer As System.Windows.Forms.Timer
    Friend WithEvents DownloadStatus As StatusNewUI
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GridEXResults As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxBulkOptions As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelObjectsChange As System.Windows.Forms.Label
    Friend WithEvents LabelObjectsFound As System.Windows.Forms.Label
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents SaveGrid As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon4 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon5 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon6 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon9 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon8 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon10 As DemandTools.HelpIcon
    Friend WithEvents TextBoxShortScenarioDescription As System.Windows.Forms.TextBox
    Friend WithEvents label_STD_ShortDescription As System.Windows.Forms.Label
    Friend WithEvents UiButtonUnCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxFitGrid As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxShowGroups As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExportGridData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxUseBulk As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxUpdateUnchanged As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxProcessBlank As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents LabelBatchSize As System.Windows.Forms.Label
    Friend WithEvents IntegerUpDownBulkSize As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents UiCheckBoxSerial As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents BulkTimer As System.Windows.Forms.Timer

End Class
