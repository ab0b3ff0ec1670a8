Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DemandTools.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_1]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("1", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_10]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("10", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_11]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("11", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_12]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("12", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_13]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("13", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_14]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("14", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_15]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("15", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_16]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_17]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("17", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_18]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("18", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_19]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("19", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_2]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_20]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("20", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_3]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("3", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_4]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("4", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_5]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("5", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_6]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("6", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_7]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("7", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_8]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("8", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property [_9]() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("9", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property AgreementRTF() As String
            Get
                Return ResourceManager.GetString("AgreementRTF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calendar1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calendar1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Collapse_16xLG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Collapse_16xLG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Collapse_16xMD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Collapse_16xMD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property data_connection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("data_connection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property demandtools() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("demandtools", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DemandTools_logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DemandTools_logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property earth_connection() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("earth_connection", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Expand_16xLG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Expand_16xLG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Expand_16xMD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Expand_16xMD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property forbidden() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("forbidden", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property inbox() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("inbox", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_GetBaseMetaData_Loading_MassEffect_meta_data() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_GetBaseMetaData_Loading_MassEffect_meta_data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_GetBaseMetaData_Table__() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_GetBaseMetaData_Table__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_MassEffectProcess_Accessing_Current_Data() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_MassEffectProcess_Accessing_Current_Data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_MassEffectProcessWSDL__Data() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_MassEffectProcessWSDL__Data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_MassEffectProcessWSDL__of__() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_MassEffectProcessWSDL__of__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_MassEffectProcessWSDL_Accessing_() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_MassEffectProcessWSDL_Accessing_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_UiButtonLoadScenarioClick_MassEffect_Scenarios___MExml() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_UiButtonLoadScenarioClick_MassEffect_Scenarios___MExml", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property MassEffectNew_UiButtonSaveScenario_Click_MassEffect_Scenarios___MExml() As String
            Get
                Return ResourceManager.GetString("MassEffectNew_UiButtonSaveScenario_Click_MassEffect_Scenarios___MExml", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property nav_plain_red() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("nav_plain_red", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property notebook_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("notebook_delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property notebook_delete1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("notebook_delete1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rubberstamp1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rubberstamp1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_AddFieldsToMainDatasetMultiTable_Loading_extra_field_data_______Please_wait() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_AddFieldsToMainDatasetMultiTable_Loading_extra_field_data_______Please_wait", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto__Rule__() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto__Rule__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Contract_Counts() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Contract_Counts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Users() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Active_Users", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Counts() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Counts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Opportunity_Counts() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Contact_Opportunity_Counts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_extra_field_data() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_extra_field_data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Opportunity_Counts() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Accessing_Opportunity_Counts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Duplicate_Group__() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Duplicate_Group__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Setting_existing_scores_to_0() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ApplyMasterRuleToCheckedAuto_Setting_existing_scores_to_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ButtonSepClick___() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ButtonSepClick___", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ButtonSepClick_ArrowLeft_() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ButtonSepClick_ArrowLeft_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_ButtonSepClick_ArrowRight_() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_ButtonSepClick_ArrowRight_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_GetOpportunityCounts__Downloading() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_GetOpportunityCounts__Downloading", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_GetOpportunityCounts__of_() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_GetOpportunityCounts__of_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_MergeGroup_Merge_time_left__() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_MergeGroup_Merge_time_left__", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_NextPrev_____Step_1_Selection() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_NextPrev_____Step_1_Selection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_NextPrev_____Step_2_Mapping() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_NextPrev_____Step_2_Mapping", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_NextPrev_Merge_Checked_Records() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_NextPrev_Merge_Checked_Records", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_NextPrev_Step_2_Mapping____() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_NextPrev_Step_2_Mapping____", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_NextPrev_Step_3_Merge_Control____() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_NextPrev_Step_3_Merge_Control____", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_SaveXlsGridEx_Excel_files___xls() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_SaveXlsGridEx_Excel_files___xls", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_SetLabelNumberDupesText___() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_SetLabelNumberDupesText___", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_SetLabelNumberDupesText__Groups() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_SetLabelNumberDupesText__Groups", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_SetLabelNumberDupesText__Records_in_() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_SetLabelNumberDupesText__Records_in_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SingleTableDedupe_SetLabelNumberDupesText__selected_() As String
            Get
                Return ResourceManager.GetString("SingleTableDedupe_SetLabelNumberDupesText__selected_", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
