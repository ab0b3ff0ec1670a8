Partial Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents UiGroupBox15 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxDupeBlocker As System.Windows.Forms.TextBox
    Friend WithEvents UiGroupBox16 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents BottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents checked As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents unchecked As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiContextMenu1 As Janus.Windows.UI.CommandBars.UIContextMenu
    Friend WithEvents auto2 As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents all As Janus.Windows.UI.CommandBars.UICommand
    Friend WithEvents FindGridEx1 As FindGridEx
    Friend WithEvents UiCheckBoxShowPortalUsers As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBoxCombineFieldsChecks As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxAllMultiSelect As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxAllBoolean As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxAllTextArea As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonSelectLimitWhere As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxCompare As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents CompareObjectTimer As System.Windows.Forms.Timer
    Friend WithEvents UiGroupBoxTaskCreation As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonCurrentOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonMasterOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiCheckBoxTaskPerMerge As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxSummeryTask As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents TextBoxSubject As System.Windows.Forms.TextBox
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents ScenarioDirectory1 As ScenarioDirectory
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents UiButtonDeleteCombineFields As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonRuletoChecked As Janus.Windows.EditControls.UIButton
End Class
