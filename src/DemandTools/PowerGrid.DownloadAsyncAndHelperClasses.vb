' Runs the PowerGrid download flow and defines the helper types the grid uses for lookups and edit
' tracking. The download routine shows a modal dialog, checks that criteria and fields were
' chosen, copies the query, field list, types and layout back into the grid, then starts
' retrieval. FieldLookups reads per-field lookup definitions from an XML file and queries each
' referenced object to collect value and display pairs, keyed by lowercased "object_field".
' cellChangeDictionary collects cellChange rows by key, counting edits and deletes as rows are
' added. It caches the ID and field arrays it builds, which must be rebuilt with forceRebuild or
' cleared with ClearChangeDictionary once the contents change.
Imports System.ComponentModel
Imports System.Text
Imports DataTableExport
Imports Janus.Windows.GridEX
Imports salesforce
Imports BelvoZo
Imports SolteRen
Imports AlvoRixDataLoader
Imports DemandTools.QuickStart.Classes

Partial Public Class PowerGrid
  Inherits UserControl


  ''' <summary>
  ''' Shows the download dialog modally. When LoadAdditionalData is set, the dialog is first given
  ''' the current object, where-clause setup and grid layout, then locked, so the user extends the
  ''' existing download rather than defining a new one. The form is disposed on every path after
  ''' ShowDialog returns.
  ''' </summary>
  Private Async Function DownLoad_DownloadDataButtonClickAsync() As Task
    Me.TogglePowerGridToday(True)
    Dim DownloadForm As DownloadData = New DownloadData
    util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, DownloadForm, DownloadForm.officeFormAdornerDT)
    DownloadForm.SetupCtl()

    If LoadAdditionalData Then
      DownloadForm.DownloadObject = m_Object
      DownloadForm.wc3.wc_Object = m_Object
      DownloadForm.wc3.SetupWhere()
      DownloadForm.FieldSelection1.FieldObject = m_Object
      DownloadForm.CurrentLayout = GridSetup_GetCurrentLayout
      DownloadForm.LoadCurrentLayout()
      DownloadForm.LockLayout()
    End If

    DownloadForm.ShowDialog()

    If DownloadForm.DownLoadButtonClicked Then
      ' A SOQL string of six characters or fewer counts as no criteria having been built. The form
      ' is disposed before each early exit, just as at the end of the method.
      If DownloadForm.wc3.wc_SOQL.Length <= 6 Then
        MsgBox("You must select a download criteria")
        DownloadForm.Dispose()
        Exit Function
      Else
        If DownloadForm.FieldSelection1.FieldSelectFields.Length <= 0 Then
          MsgBox("You must select at least one field to download")
          DownloadForm.Dispose()
          Exit Function
        End If
      End If

      Await StartupGlobals.DTGlobalGoogleAnalytics.PushAsync("Run", "PowerGrid", "Download Records button clicked", "")

      ' The SOQL, the ordered field names and the ordered types are all taken from the dialog
      ' before DownLoad_GetData runs, which reads them from these fields.
      getDataSOQL = DownloadForm.wc3.wc_SOQL
      getFields = DownloadForm.FieldSelection1.FieldSelectFieldsByOrder
      getTypes = DownloadForm.FieldSelection1.FieldSelectTypesByOrder
      m_Object = DownloadForm.DownloadObject
      ' The where dataset, expert-mode flag and field dataset are replaced only for a fresh
      ' download. The sort order is likewise reset only then, since an additional download keeps
      ' the grid's existing setup.
      If Not LoadAdditionalData Then
        getWhereDS = DownloadForm.wc3.wc_WhereDataSet
        getWhereExpertMode = DownloadForm.wc3.wc_ExpertMode
        getFieldDataSet = DownloadForm.FieldSelection1.FieldSelectDataSet
        'Added to invalidate any sort order previously done.
        SortOrder1.Reset()

      End If
      Me.pGrid.Enabled = True
      LoadTransforms()

      ' The grid's action buttons are hidden before retrieval starts.
      Me.UiButtonGetMoreData.Visible = False
      Me.UiButtonMoreFields.Visible = False
      Me.UiButtonPostData.Visible = False
      Me.UiButtonPostDataExit.Visible = False
      Me.UiButtonExportData.Visible = False

      Me.CurrentLayout = DownloadForm.CurrentLayout
      Me.DownLoad_GetData()
    End If
    DownloadForm.Dispose()
    DownloadForm = Nothing
  End Function


End Class


Public Class PasteValueData 'used to communicate need to change unique cell values with paste action'
  Public Id As String
  Public ChangeList As New List(Of KeyValuePair(Of String, String))
  Public GridRow As Integer
End Class

Public Class FieldLookups
  Inherits DictionaryBase
  ''' <summary>
  ''' new collection getting the dictionary detail for a field on a PowerGrid or data entry screen
  ''' </summary>
  ''' <param name="currentObject">the sfdc object that is being processed for the UI - can be supported for any sfdc object that has entries in the PowerGRIDLookup.xml file </param>
  ''' <param name="fieldList">the field list that will appear on the PowerGrid or data entry screen - 
  ''' a PowerGridLimit MUST exist for a field in order for the field to show up in this collection
  ''' </param>
  ''' <remarks>
  ''' <para>initiates and loads the field lookups based on the current object open on the PowerGrid or data entry UI and the current set of fields displayed</para>
  ''' </remarks>
  Public Sub New(ByVal currentObject As String, ByVal fieldList As String())
    ' Keeps only PowerGridLimits rows for currentObject whose refField is in fieldList. For each,
    ' it runs one query against refObject and stores the results under a lowercased key such as
    ' "account_industry". Any exception, including a missing table or column, is swallowed,
    ' leaving whatever entries were already added.
    Dim fieldKey As String = String.Empty
    Try
      If My.Computer.FileSystem.FileExists(StartupGlobals.DTGlobalFiles.BaseDirReplaceList & "PowerGRIDLookup.xml") Then
        Dim ds As New DataSet
        Dim lookup As singleFieldLookup
        Dim sForceX As New sForceDT
        Dim lookupSOQL As New Text.StringBuilder
        Dim lookupMembers As DataRow()
        Dim value As String = String.Empty
        Dim displayValue As String = String.Empty
        ds.ReadXml(StartupGlobals.DTGlobalFiles.BaseDirReplaceList & "PowerGRIDLookup.xml")
        lookupMembers = ds.Tables("PowerGridLimits").Select("sfdcObject = '" & currentObject & "'")
        For Each Member As DataRow In lookupMembers
          If InListArray(Member.Item("refField"), fieldList) Then
            fieldKey = (util.DbVarAsString(Member.Item("sfdcobject")) & "_" & util.DbVarAsString(Member.Item("refField"))).ToLower
            ' Hashtable-backed DictionaryBase returns Nothing for an absent key, so a repeated
            ' object and field row is skipped and the first definition wins.
            If IsNothing(Me.Dictionary.Item(fieldKey)) Then
              lookup = New singleFieldLookup
              lookup.Key = fieldKey
              lookup.sfdcObject = CStr(Member.Item("sfdcobject"))
              lookup.refField = CStr(Member.Item("refField"))
              lookup.multSelect = CBool(Member.Item("multiSelect"))
              lookup.refObject = CStr(Member.Item("refObject"))
              lookup.refLimit = CStr(Member.Item("refLimit"))
              lookup.displayField = CStr(Member.Item("displayField"))
              lookup.displayValue = CStr(Member.Item("displayValue"))
              lookupSOQL.Clear()
              lookupSOQL.Append("SELECT ")
              lookupSOQL.Append(lookup.displayField)
              ' With displayField "Name" and displayValue "Id", the query becomes "SELECT Name, Id
              ' FROM Account". When both names are the same, the column is selected only once.
              If Not (lookup.displayValue.ToLower.Equals(lookup.displayField.ToLower)) Then
                lookupSOQL.Append(", ")
                lookupSOQL.Append(lookup.displayValue)
              End If
              lookupSOQL.Append(" FROM ")
              lookupSOQL.Append(lookup.refObject)
              'add where clause if necessary
              If lookup.refLimit.Length > 0 Then
                lookupSOQL.Append(" WHERE ")
                lookupSOQL.Append(lookup.refLimit)
              End If
              For Each retLookup As salesforce.Sforce.sObject In sForceX.SOQLtoSObjectArray(lookupSOQL.ToString)
                value = String.Empty
                displayValue = String.Empty
                ' Elements are matched by local name, case-insensitively. The displayValue column
                ' supplies the stored value and the displayField column supplies the shown text;
                ' when both name the same field, that single element fills both.
                For Each retElem As Xml.XmlElement In retLookup.Any
                  Select Case retElem.LocalName.ToLower
                    Case lookup.displayValue.ToLower
                      value = retElem.InnerText
                      If lookup.displayValue.ToLower.Equals(lookup.displayField.ToLower) Then
                        displayValue = retElem.InnerText
                      End If
                    Case lookup.displayField.ToLower
                      displayValue = retElem.InnerText
                    Case Else
                  End Select
                Next
                ' NameValueCollection.Add appends rather than replaces, so if two returned records
                ' share a value, their display texts accumulate under that one key as a
                ' comma-joined entry.
                lookup.showValues.Add(value, displayValue)
              Next
              Me.Dictionary.Add(fieldKey, lookup)
            End If
          End If
        Next
      End If
    Catch ex As Exception
    End Try
  End Sub

  Public ReadOnly Property items() As ICollection
    Get
      Return (Me.Dictionary.Values)
    End Get
  End Property

  ''' <summary>
  ''' object to check for the existance of an entry for an sfdc object and field
  ''' </summary>
  ''' <param name="sfdcObject">an sfdc object</param>
  ''' <param name="sfdcField">an sfdc field</param>
  Default ReadOnly Property exists(ByVal sfdcObject As String, ByVal sfdcField As String) As Boolean
    Get
      ' Lowercasing each part gives the same key the constructor built by lowercasing the whole
      ' string, so the check ignores case in both object and field.
      Dim lookupKey As String = sfdcObject.ToLower & "_" & sfdcField.ToLower
      If IsNothing(Me.Dictionary.Item(lookupKey)) Then
        Return (False)
      Else
        Return (True)
      End If
    End Get

  End Property

  ReadOnly Property Item(ByVal sfdcObject As String, ByVal sfdcField As String) As singleFieldLookup
    Get
      Dim lookupKey As String = sfdcObject.ToLower & "_" & sfdcField.ToLower
      Try
        ' Returns Nothing for an absent key, and the Try also turns any cast failure into Nothing.
        Return (CType(Me.Dictionary.Item(lookupKey), singleFieldLookup))
      Catch ex As Exception
        Return (Nothing)
      End Try

    End Get

  End Property

  ReadOnly Property Item(ByVal Key As String) As singleFieldLookup
    Get
      Try
        ' The key is used exactly as given, so callers must pass the lowercased "object_field"
        ' form the constructor stored.
        Return (CType(Me.Dictionary.Item(Key), singleFieldLookup))
      Catch ex As Exception
        Return (Nothing)
      End Try

    End Get

  End Property

End Class


''' <summary>
''' Holds one lookup definition copied from a PowerGridLimits row, plus the value and display pairs
''' fetched for it.
''' </summary>
Public Class singleFieldLookup

  Public Key As String
  Public sfdcObject As String
  Public refField As String
  Public multSelect As Boolean
  Public refObject As String
  Public refLimit As String
  Public displayField As String
  Public displayValue As String
  ''' <summary>
  ''' a collection of referenced values and the related display value for these values
  ''' </summary>
  ''' <remarks>
  ''' <para>collection for the Name Value collection is in the form of the Display field being passed as the value 
  ''' parameter to the collection and the Key being passed as the Key parameter to the name value collection
  ''' </para>
  ''' </remarks>
  Public showValues As New Specialized.NameValueCollection

End Class

Public Class CellLocation
  Public X As Integer
  Public Y As Integer

  Public Sub New(ByVal xval As Integer, ByVal yVal As Integer)
    X = xval
    Y = yVal
  End Sub

End Class

Public Class FullCellLocation
  Public ViewRow As Integer
  Public ViewCol As Integer
  Public DataRow As Integer
  Public DataCol As Integer
End Class

''' <summary>
''' Counters and fieldTypeList change only when a key is first added. Replacing an existing key or
''' calling Remove leaves them as they were, so the cached arrays built from these counts assume
''' rows are added once each.
''' </summary>
Public Class cellChangeDictionary
  Inherits DictionaryBase

  Public baseObject As String = String.Empty
  Public changeRowCount As Integer = 0
  Public deleteRowCount As Integer = 0
  ''' <summary>
  ''' Maps each changed field name to the SOAP type found in the metadata for baseObject, so
  ''' baseObject needs to be set before changed rows are added.
  ''' </summary>
  Public fieldTypeList As New Hashtable
  Public errorCount As Integer = 0

  ''' <summary>
  ''' Built lazily by the properties below and kept until ClearChangeDictionary runs or a caller
  ''' passes forceRebuild.
  ''' </summary>
  Dim m_DeletedIDs() As String = Nothing
  Dim m_SuccessfulDeletedIDs() As String = Nothing
  Dim m_SuccessfulDeletedCellIndexes() As Integer = Nothing
  Dim m_FailedDeletedIDs() As String = Nothing
  Dim m_UpdatedIDs() As String = Nothing
  Dim m_SaveFields() As String = Nothing

  Public Sub ClearChangeDictionary()
    Me.Dictionary.Clear()
    baseObject = String.Empty
    changeRowCount = 0
    deleteRowCount = 0
    fieldTypeList.Clear()
    errorCount = 0
    m_DeletedIDs = Nothing
    m_SuccessfulDeletedIDs = Nothing
    m_SuccessfulDeletedCellIndexes = Nothing
    m_FailedDeletedIDs = Nothing
    m_UpdatedIDs = Nothing
    m_SaveFields = Nothing
  End Sub

  Public Sub Add(ByVal key As String, ByVal Item As cellChange)  'adds item to dictionary
    If IsNothing(Me.Dictionary.Item(key)) Then
      Me.Dictionary.Add(key, Item)
      ' A deleted row counts only toward deleteRowCount, and its field changes are not registered.
      ' A row that is neither deleted nor changed is stored but not counted.
      If Item.IsDeleted Then
        deleteRowCount += 1

      ElseIf Item.ChangeCount > 0 Then
        changeRowCount += 1
        For Each changeField As FieldChangeData In Item.changeArrayList
          If IsNothing(Me.fieldTypeList.Item(changeField.FieldName)) Then
            Me.fieldTypeList.Add(changeField.FieldName, util.getSoapTypeExtended(StartupGlobals.DTGlobalMetaData.MetaDataTable(baseObject), changeField.FieldName))
          End If
        Next

      End If
    Else
      ' Swaps the stored item without touching the counters or fieldTypeList.
      Me.Dictionary.Item(key) = Item

    End If
  End Sub

  Public Sub Remove(ByVal Key As String) 'removes item from dictionary
    Me.Dictionary.Remove(Key)
  End Sub

  Public ReadOnly Property SaveFields(Optional forceRebuild As Boolean = False) As String()
    Get

      If IsNothing(Me.m_SaveFields) Or forceRebuild Then
        ' Fields are taken in Hashtable enumeration order, not the order they were added. An empty
        ' fieldTypeList gives ReDim(-1), which yields a zero-length array.
        ReDim Me.m_SaveFields(Me.fieldTypeList.Count - 1)
        Dim i As Integer = 0
        For Each field As DictionaryEntry In Me.fieldTypeList
          Me.m_SaveFields(i) = field.Key
          i += 1
        Next
      End If
      Return (Me.m_SaveFields)

    End Get
  End Property

  Public ReadOnly Property UpdatedIDs(Optional forceRebuild As Boolean = False) As String() 'gets keys to cellChange items in dictionary
    Get
      If IsNothing(Me.m_UpdatedIDs) Or forceRebuild Then

        ' The array is sized from changeRowCount, and the i bound stops it overflowing when more
        ' non-deleted entries exist than were counted. For example, with two counted edits plus
        ' one unchanged row, only the first two non-deleted IDs met are kept.
        ReDim Me.m_UpdatedIDs(Me.changeRowCount - 1)
        Dim i As Integer = 0
        For Each changeCell As cellChange In Me.Dictionary.Values
          If (Not changeCell.IsDeleted) And (i < Me.changeRowCount) Then
            m_UpdatedIDs(i) = changeCell.Id
            i += 1
          End If
        Next
      End If
      Return (Me.m_UpdatedIDs)

    End Get
  End Property

  Public ReadOnly Property DeletedIDs(Optional forceRebuild As Boolean = False) As String() 'gets keys to cellChange items in dictionary
    Get
      If IsNothing(Me.m_DeletedIDs) Or forceRebuild Then
        ' Uses the same scheme as UpdatedIDs, sized and bounded by deleteRowCount.
        ReDim Me.m_DeletedIDs(Me.deleteRowCount - 1)
        Dim i As Integer = 0
        For Each changeCell As cellChange In Me.Dictionary.Values
          If changeCell.IsDeleted And i < Me.deleteRowCount Then
            m_DeletedIDs(i) = changeCell.Id
            i += 1
          End If
        Next
      End If
      Return (Me.m_DeletedIDs)
    End Get
  End Property

  Public ReadOnly Property FailedDeleteIDs(Optional forceRebuild As Boolean = False) As String()
    Get
      ' The array grows one slot per match with ReDim Preserve, so when no delete has failed, the
      ' property returns Nothing rather than an empty array.
      If IsNothing(Me.m_FailedDeletedIDs) Or forceRebuild Then
        Me.m_FailedDeletedIDs = Nothing
        Dim i As Integer = 0
        For Each changeCell As cellChange In Me.Dictionary.Values
          If changeCell.IsDeleted And Not changeCell.success Then
            ReDim Preserve Me.m_FailedDeletedIDs(i)
            Me.m_FailedDeletedIDs(i) = changeCell.Id
            i += 1
          End If
        Next
      End If

      Return (Me.m_FailedDeletedIDs)

    End Get
  End Property

  Public Overloads ReadOnly Property SuccessfulDeletedCellIndexes(Optional forceRebuild As Boolean = False) As Integer()
    Get
      Dim i As Integer = 0
      ' i stays 0 when the cached array is reused, so the sort and reverse happen only on a
      ' rebuild. When they do, the indexes come out in descending order.
      If IsNothing(Me.m_SuccessfulDeletedCellIndexes) Or forceRebuild Then

        For Each changeCell As cellChange In Me.Dictionary.Values
          If changeCell.IsDeleted And i < Me.deleteRowCount And changeCell.success Then
            ReDim Preserve Me.m_SuccessfulDeletedCellIndexes(i)
            i += 1
          End If
        Next
      End If
      If i > 0 Then
        Array.Sort(Me.m_SuccessfulDeletedCellIndexes)
        Array.Reverse(Me.m_SuccessfulDeletedCellIndexes)
      End If
      Return (Me.m_SuccessfulDeletedCellIndexes)
    End Get
  End Property

  Public ReadOnly Property SuccessfulDeletedIDs(Optional forceRebuild As Boolean = False) As String()
    Get
      ' Like FailedDeleteIDs, this returns Nothing when no deleted row has success set.
      If IsNothing(Me.m_SuccessfulDeletedIDs) Or forceRebuild Then
        Me.m_SuccessfulDeletedIDs = Nothing
        Dim i As Integer = 0
        For Each changeCell As cellChange In Me.Dictionary.Values
          If changeCell.IsDeleted And i < Me.deleteRowCount And changeCell.success Then
            ReDim Preserve Me.m_SuccessfulDeletedIDs(i)
            Me.m_SuccessfulDeletedIDs(i) = changeCell.Id
            i += 1
          End If
        Next
      End If
      Return (Me.m_SuccessfulDeletedIDs)
    End Get
  End Property

  Public ReadOnly Property items() As ICollection
    Get
      Return (Me.Dictionary.Values)
    End Get
  End Property

  ReadOnly Property item(ByVal Key As String) As cellChange  'gets entry in dictionary based on key
    Get
      Try
        Return (Me.Dictionary.Item(Key))
      Catch ex As Exception
        Return (Nothing)
      End Try
    End Get
  End Property

  ReadOnly Property ItemByIndex(ByVal Index As Integer) As cellChange   'gets entry in dictionary based on an index into the array list
    Get
      Try
        ' Index refers to a position in the cached UpdatedIDs array. An index out of range, or an
        ' unbuilt array, comes back as Nothing through the Catch.
        Return (Me.Dictionary.Item(Me.UpdatedIDs(False)(Index)))
      Catch ex As Exception
        Return (Nothing)
      End Try
    End Get

  End Property

  Public ReadOnly Property IsDeletedID(ByVal Key As String) As Boolean
    Get
      ' An absent key yields Nothing from the underlying Hashtable, so this returns False for it.
      Dim changeCell As cellChange = Me.Dictionary.Item(Key)
      If Not (IsNothing(changeCell)) Then
        If changeCell.IsDeleted Then
          Return (True)
        End If
      End If
      Return (False)
    End Get

  End Property

  Public ReadOnly Property Exists(ByVal Key As String) As Boolean
    Get
      If Not (IsNothing(Me.Dictionary.Item(Key))) Then
        Return (True)
      End If
      Return (False)
    End Get

  End Property
End Class

''' <summary>
''' Records one row's edits. Once IsDeleted is set, AddField and AddRetrieveField ignore further
''' calls, though fields added before that point remain.
''' </summary>
Public Class cellChange
  Public Id As String = String.Empty
  Public IsDeleted As Boolean = False
  Public ChangeCount As Integer = 0
  Public RetrieveCount As Integer = 0
  Dim m_changeFields As New ArrayList
  Dim m_updatedRelatedData As New ArrayList
  Public success As Boolean = False

  Public ReadOnly Property changeArrayList() As ArrayList
    Get
      Return (Me.m_changeFields)
    End Get
  End Property

  Public ReadOnly Property updatedRelatedData() As ArrayList
    Get
      Return (Me.m_updatedRelatedData)
    End Get
  End Property

  Public Sub AddField(ByVal fieldName As String, ByVal fieldIdx As Integer, ByVal oldvalue As Object, ByVal newvalue As Object)
    ' The FieldChangeData constructor takes the new value before the old one, the reverse of this
    ' method's parameter order.
    Dim changeColumn As New FieldChangeData(fieldName, fieldIdx, newvalue, oldvalue)
    If Not (Me.IsDeleted) Then
      Me.m_changeFields.Add(changeColumn)
      Me.ChangeCount += 1
    End If

  End Sub

  Public Sub AddRetrieveField(ByVal fieldName As String, ByVal newvalue As Object)
    Dim retrieveColumn As New FieldRetrieveData(fieldName, newvalue)
    If Not (Me.IsDeleted) Then
      Me.m_updatedRelatedData.Add(retrieveColumn)
      Me.RetrieveCount += 1
    End If

  End Sub

End Class

Public Class FieldRetrieveData
  Public FieldName As String
  Public NewValue As Object

  Public Sub New(ByVal fName As String, ByVal nVal As Object)
    Me.FieldName = fName
    Me.NewValue = nVal

  End Sub

End Class

Public Class FieldChangeData
  Public FieldName As String
  Public FieldIndex As Integer
  Public NewValue As Object
  Public OriginalValue As Object

  Public Sub New(ByVal fName As String, ByVal fIdx As Integer, ByVal nVal As Object, ByVal oVal As Object)
    Me.FieldName = fName
    Me.FieldIndex = fIdx
    Me.NewValue = nVal
    Me.OriginalValue = oVal

  End Sub

  Public Sub New()


  End Sub

End Class

Public Class PauseAndExecuter
  ''' <summary>
  ''' As an Async Sub it cannot be awaited, so the caller continues at once. After the delay, the
  ''' action runs on the caller's captured synchronization context, and any exception it throws is
  ''' not returned to the caller.
  ''' </summary>
  Public Async Sub Execute(ByVal action As Action, ByVal timeoutInMilliseconds As Integer)
    Await Task.Delay(timeoutInMilliseconds)
    action()
  End Sub
End Class
