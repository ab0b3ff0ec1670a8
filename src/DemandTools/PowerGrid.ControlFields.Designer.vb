Partial Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents UiButtonGetMoreData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonGetData As Janus.Windows.EditControls.UIButton
    Friend WithEvents pgStatus As StatusNewUI
    Friend WithEvents GridTimer As System.Windows.Forms.Timer
    Friend WithEvents ExplorerBar1 As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents ExplorerBarContainerControl2 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents gMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents UiButtonPostData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoreFields As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents ExplorerBarContainerControl3 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents ExplorerBarContainerControl4 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LoadScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GridSearch1 As DemandTools.GridSearch
    Friend WithEvents LabelRecordCount As System.Windows.Forms.Label
    Friend WithEvents ExplorerBarContainerControl5 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents ExplorerBarContainerControl6 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UiButtonSetGrouping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClearGrouping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiComboBoxGrouping As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExplorerBarContainerControl7 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UiButtonZoom1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonZoomFit As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonZoomIn As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonZoomOut As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonZoomSelection As Janus.Windows.EditControls.UIButton
    Friend WithEvents SelectionSet1 As DemandTools.SelectionSet
    Friend WithEvents UiButtonSaveLayout As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadLayout As Janus.Windows.EditControls.UIButton
    Friend WithEvents SaveLayout As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LoadLayout As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RetrieveTimer As System.Windows.Forms.Timer
    Friend WithEvents ExplorerBarContainerControl8 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents SortOrder1 As DemandTools.SortOrder
    Friend WithEvents ExplorerBarContainerControl9 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents dupeTimer As System.Windows.Forms.Timer
    Friend WithEvents subMenu As System.Windows.Forms.ContextMenu
End Class
