' Declares the fields of a Windows Forms options dialog: Janus tab pages and group boxes holding
' check boxes, combo boxes and help icons, OK, Cancel and proxy-settings buttons, a ribbon form
' adorner, a style manager, an image list, a folder browser and three private Boolean fields. Each
' control field is Friend WithEvents, so any class method with a matching Handles clause is wired
' to whatever instance the field holds.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpIcon7 As HelpIcon
    Friend WithEvents IconImageList As System.Windows.Forms.ImageList
    Friend WithEvents UiButtonProxyServerSettings As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOk As Janus.Windows.EditControls.UIButton
    ''' <summary>
    ''' A private Boolean, so it reads False until something assigns it.
    ''' </summary>
    Private _originalShowNonStandardUsers As Boolean
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents UiTab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents HelpIcon6 As HelpIcon
    Friend WithEvents ComboBoxFileExtension As System.Windows.Forms.ComboBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents HelpIcon4 As HelpIcon
    Friend WithEvents CheckBoxUseAssRule As System.Windows.Forms.CheckBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents cbHelpIcons As System.Windows.Forms.CheckBox
    Friend WithEvents UiComboBoxHelpIcon As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents uIComboBoxUIColor As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HelpIcon5 As HelpIcon
    Friend WithEvents CheckBoxAlternateSTDIcons As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDisableFeedTrackingHeader As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Like the field above, these private Booleans start as False.
    ''' </summary>
    Private _originalHideInactiveUsers As Boolean
    Private _orignalAllowFieldTruncation As Boolean
    Private components As System.ComponentModel.IContainer
    Friend WithEvents UiGroupBox5 As Janus.Windows.EditControls.UIGroupBox
    ''' <summary>
    ''' Its chosen folder is read from SelectedPath after ShowDialog returns.
    ''' </summary>
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
End Class
