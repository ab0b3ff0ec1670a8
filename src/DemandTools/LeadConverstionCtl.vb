' Declares the state of a designer-generated partial user control for lead conversion: picklist
' value arrays, the current lead-convert scenario, three record retrievers with one display data
' set, per-object grid format styles and duplicate-rule data.
Imports DemandTools.CRMScenarios.Contacts
Imports DemandTools.CRMScenarios.CLC
Imports AlvoRixDomainObjectLayer
Imports DemandTools.QuaidService
Imports DemandTools.DomainObjects
Imports DiFocus
Imports SalesForceSOAP222.Task.Method
Imports DemandTools.DTPermissionSet
Imports DemandTools.DTPermissionSet.UserRoles
Imports DemandTools.DTPermissionSet.SalesForceFeature


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LeadConverstionCtl
    Inherits UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents uIGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents checkListBoxDT_DupeBlocker As CheckListBoxDT_Tree

  ' Picklist Values for SalesForce Fields
  Private _mAvailableLeadStatus As String()
  ''' <summary>
  ''' Unlike the other picklists, opportunity stages are kept as combo box items rather than plain
  ''' strings.
  ''' </summary>
  Private _mAvailableOppStages As Janus.Windows.EditControls.UIComboBoxItem()
  Private _mAvailableCampStatus As String()
  Private _mAvailableTaskStatus As String()
  Private _mAvailableTaskPriority As String()

  Private _mCurrentScenario As DTdataStore.LM_LeadConvert

  ' Object Storage
  '----------------------------------------------------------------------------------

  Private getDisplayLeads As sForceDT.RetreiveIntoDataSetX
  Private getDisplayContacts As sForceDT.RetreiveIntoDataSetX
  Private getDisplayAccounts As sForceDT.RetreiveIntoDataSetX

  ''' <summary>
  ''' One data set declared alongside the three retrievers for leads, contacts and accounts.
  ''' </summary>
  Private DisplayDataSet As DataSet

  ''' <summary>
  ''' Contacts, leads and accounts each have their own grid format style.
  ''' </summary>
  Private ContactMatchStyle As Janus.Windows.GridEX.GridEXFormatStyle
  Private LeadMatchStyle As Janus.Windows.GridEX.GridEXFormatStyle
  Private AccountMatchStyle As Janus.Windows.GridEX.GridEXFormatStyle

  Private _gridImageList As ImageList
  'added dupeblocker variables
  Private _dupeBlockerDuplicateRuleDataSet As DataSet
  ''' <summary>
  ''' A view field paired with the duplicate rule data set declared just above it.
  ''' </summary>
  Private _dupeBlockerDuplicateRuleDataView As DataView

  Private _ConvertControl As LeadConvertDictionary

End Class
