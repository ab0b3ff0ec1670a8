' Backs a grid user control. It applies visual style settings, shows and places help icons over
' the explorer bar group headers, and drops sort fields from a layout when they are no longer
' among its fields. URL and enrichment definitions are read from an XML file and cached in
' m_URLDataSet and m_URLNames. A URL is built from the first selected grid row and launched. The
' m_Object name keys the URL lookups and the data tables that addRestoreRelation links;
' removeRestoreRelation undoes that link and expects it to exist.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Threading
Imports System.Linq


Partial Public Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only the first color scheme is changed, and the style and Office scheme values are cast to
    ''' the Janus enums, so their numeric values must line up with those enums.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property
    ''' <summary>
    ''' When true, icon 1 is shown and each other icon follows its group's visibility before
    ''' alignHelpIcons runs. That method pads and places icons only if the global ShowHelpIcons flag
    ''' is also true, not this value.
    ''' </summary>
    Public WriteOnly Property ShowHelpIcons() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                Me.HelpIcon1.Visible = True ' always visible
                Me.HelpIcon2.Visible = Me.ExplorerBar1.Groups.Item("2").Visible
                Me.HelpIcon4.Visible = Me.ExplorerBar1.Groups.Item("4").Visible
                Me.HelpIcon8.Visible = Me.ExplorerBar1.Groups.Item("8").Visible
                Me.HelpIcon32.Visible = Me.ExplorerBar1.Groups.Item("32").Visible
                Me.HelpIcon64.Visible = Me.ExplorerBar1.Groups.Item("64").Visible
                Me.HelpIcon128.Visible = Me.ExplorerBar1.Groups.Item("128").Visible
                Me.HelpIcon256.Visible = Me.ExplorerBar1.Groups.Item("256").Visible
                alignHelpIcons()
            Else
                Me.HelpIcon1.Visible = False
                Me.HelpIcon2.Visible = False
                Me.HelpIcon4.Visible = False
                Me.HelpIcon8.Visible = False
                Me.HelpIcon32.Visible = False
                Me.HelpIcon64.Visible = False
                Me.HelpIcon128.Visible = False
                Me.HelpIcon256.Visible = False
                ' remove any trailing spaces from Groupbox titles
                Me.ExplorerBar1.Groups.Item("2").Text = Me.ExplorerBar1.Groups.Item("2").Text.Trim
                Me.ExplorerBar1.Groups.Item("4").Text = Me.ExplorerBar1.Groups.Item("4").Text.Trim
                Me.ExplorerBar1.Groups.Item("8").Text = Me.ExplorerBar1.Groups.Item("8").Text.Trim
                Me.ExplorerBar1.Groups.Item("32").Text = Me.ExplorerBar1.Groups.Item("32").Text.Trim
                Me.ExplorerBar1.Groups.Item("64").Text = Me.ExplorerBar1.Groups.Item("64").Text.Trim
                Me.ExplorerBar1.Groups.Item("128").Text = Me.ExplorerBar1.Groups.Item("128").Text.Trim
                Me.ExplorerBar1.Groups.Item("256").Text = Me.ExplorerBar1.Groups.Item("256").Text.Trim
            End If
        End Set
    End Property
    ''' <summary>
    ''' Each group gets the same treatment: read the header position, pad the title, and shift the
    ''' icon 8 pixels up and left. A header at (20, 30) puts its icon at (12, 22). Trimming before
    ''' padding keeps exactly three spaces, even when this runs more than once.
    ''' </summary>
    Public Sub alignHelpIcons()
        If StartupGlobals.DTGlobalPrims.ShowHelpIcons = True Then
            Dim locateIcon As Point, myAdjust As Int32 = -8

            ' Find the location of the group header for each group and place the icon at the left end
            Me.ExplorerBar1.Refresh()

            ' The position is read before the title is padded, and only the text changes
            ' afterwards.
            locateIcon = Me.ExplorerBar1.Groups.Item("2").HeaderBounds.Location
            ' Insert spaces in the header to leave room for the icon
            Me.ExplorerBar1.Groups.Item("2").Text = "   " & Me.ExplorerBar1.Groups.Item("2").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon2.Location = locateIcon
            Me.HelpIcon2.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("4").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("4").Text = "   " & Me.ExplorerBar1.Groups.Item("4").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon4.Location = locateIcon
            Me.HelpIcon4.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("8").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("8").Text = "   " & Me.ExplorerBar1.Groups.Item("8").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon8.Location = locateIcon
            Me.HelpIcon8.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("32").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("32").Text = "   " & Me.ExplorerBar1.Groups.Item("32").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon32.Location = locateIcon
            Me.HelpIcon32.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("64").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("64").Text = "   " & Me.ExplorerBar1.Groups.Item("64").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon64.Location = locateIcon
            Me.HelpIcon64.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("128").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("128").Text = "   " & Me.ExplorerBar1.Groups.Item("128").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon128.Location = locateIcon
            Me.HelpIcon128.BringToFront()

            locateIcon = Me.ExplorerBar1.Groups.Item("256").HeaderBounds.Location
            Me.ExplorerBar1.Groups.Item("256").Text = "   " & Me.ExplorerBar1.Groups.Item("256").Text.Trim
            locateIcon.Offset(myAdjust, myAdjust)
            Me.HelpIcon256.Location = locateIcon
            Me.HelpIcon256.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The setter keeps the object it is given and edits that object's sort arrays in place.
    ''' </summary>
    Public Property CurrentLayout() As DTdataStore.GridLayout
        Get
            Return m_CurrentLayout
        End Get
        Set(ByVal Value As DTdataStore.GridLayout)
            ' Sort fields missing from AllFieldsInOrder are gathered first, then SortOrder and
            ' CurrentSortAscending are rebuilt together. A Nothing layout or Nothing SortOrder is
            ' stored with no check.
            Dim sortRemoveList As New ArrayList
            m_CurrentLayout = Value
            If Not IsNothing(m_CurrentLayout) AndAlso Not IsNothing(m_CurrentLayout.SortOrder) Then
                For Each sortField As String In m_CurrentLayout.SortOrder
                    If Array.IndexOf(m_CurrentLayout.AllFieldsInOrder, sortField) < 0 Then
                        sortRemoveList.Add(sortField)
                    End If
                Next

                If sortRemoveList.Count > 0 Then
                    ' remove any sorting for columns that no longer exist
                    Dim loSortField As String, loSortFields() As String = Nothing, CAS() As Boolean = Nothing, i As Integer = 0
                    ' An indexed loop is used so that li picks the matching ascending flag. With
                    ' SortOrder {A,B,C}, flags {T,F,T} and B gone, the result is {A,C} and {T,T}.
                    ' If every sort field is removed, both arrays end up Nothing.
                    For li As Integer = 0 To m_CurrentLayout.SortOrder.Count - 1
                        loSortField = m_CurrentLayout.SortOrder(li)
                        If Not sortRemoveList.Contains(loSortField) Then
                            ReDim Preserve loSortFields(i)
                            ReDim Preserve CAS(i)
                            loSortFields(i) = loSortField
                            CAS(i) = m_CurrentLayout.CurrentSortAscending(li)
                            i += 1
                        End If
                    Next
                    m_CurrentLayout.SortOrder = loSortFields
                    m_CurrentLayout.CurrentSortAscending = CAS
                End If
            End If
        End Set
    End Property
    Public Property CurrentScenarioFile() As String
        Get
            Return m_CurrentScenarioFile
        End Get
        Set(ByVal Value As String)
            m_CurrentScenarioFile = Value
        End Set
    End Property

#Region "URL"
    ''' <summary>
    ''' Returns Nothing when NoURLEnrichDataSet is set. m_URLDataSet is assigned before ReadXml, so
    ''' after a failed read this call returns Nothing. Later calls then return that cached DataSet
    ''' instead of reading the file again.
    ''' </summary>
    Public ReadOnly Property URLDataSet() As DataSet
        Get
            If NoURLEnrichDataSet Then
                Return Nothing
            End If
            If Not IsNothing(m_URLDataSet) Then
                Return m_URLDataSet
            Else
                Try
                    m_URLDataSet = New DataSet
                    m_URLDataSet.ReadXml(StartupGlobals.DTGlobalFiles.BaseDirReplaceList & "PowerGridXtras.xml")
                    Return m_URLDataSet
                Catch ex As Exception
                    ' no URLs
                    Return Nothing
                End Try
            End If

        End Get
    End Property
    ''' <summary>
    ''' A successful result is cached in m_URLNames. A failure leaves it Nothing, so the next call
    ''' tries again. Changing GridObject does not clear this cache.
    ''' </summary>
    Public ReadOnly Property AvailableURLNames() As String()
        Get
            If NoURLEnrichDataSet Then
                Return Nothing
            End If

            If Not IsNothing(m_URLNames) Then
                Return m_URLNames
            Else
                Try
                    m_URLNames = availableURLs(URLDataSet.Tables("PowerGRID_URL"), m_Object, getFields)
                Catch ex As Exception
                    m_URLNames = Nothing
                End Try

                Return m_URLNames
            End If
        End Get
    End Property
    ''' <summary>
    ''' Not cached; each call looks up the given field again. Any exception, including a missing
    ''' table, yields Nothing.
    ''' </summary>
    Public ReadOnly Property EnrichmentNames(ByVal eField As String) As String()

        Get
            Try
                If NoURLEnrichDataSet Then
                    Return Nothing
                End If
                Return availableEnrichments(URLDataSet.Tables("PowerGRID_Enrich"), m_Object, eField, getFields)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ' 2.91 to handle in grid hyperlink
    Private Sub showURL_click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim miClick As System.Windows.Forms.MenuItem = sender
        Dim UrlText As String = Nothing
        Dim rfieldRegex As New Regex("\#(.*?)#") 'extract the DB field late bound not fixed like {~Owner_Email~}
        Dim selectRegex As New Regex("(?<=<regex>)(.*?)(?=</regex>)")
        Dim regexRegex As New Regex("<regex[^>]*>(.*?)</regex>")
        Dim DBRegex As Regex
        Dim rword As String
        Dim delims() As Char = New [Char]() {"#"c}
        Dim df As String
        Dim fv As String

        'get our URL list and look up the actual URL from the miClick text
        Try

            ' The first 10 characters of the menu text are skipped to get the URL name, and single
            ' quotes are doubled for the DataTable.Select filter. If no row matches, index (0)
            ' throws and the Catch shows the message.
            UrlText = URLDataSet.Tables("PowerGRID_URL").Select("URL_Name = '" & miClick.Text.Substring(10).Replace("'", "''") & "' AND Object = '" & m_Object.Replace("'", "''") & "'")(0).Item("URL")

            ' First pass handles <regex>...</regex> segments. The #Field# token is removed, the
            ' pattern left between the tags is applied to that field's value, and the whole
            ' segment becomes the first match. For example, <regex>#Phone#\d+</regex> with Phone
            ' "ab123" becomes "123".
            For Each mMatch As Match In regexRegex.Matches(UrlText)
                'this is a fixed field so check for a regex filter on the fixed value
                rword = mMatch.Value
                df = rfieldRegex.Match(rword).Value
                rword = rword.Replace(df, "")
                DBRegex = New Regex(selectRegex.Match(rword).Value)
                'there is a filter create it to apply to the fixed value
                fv = pGrid.SelectedItems(0).GetRow().DataRow(df.Trim(delims))
                UrlText = UrlText.Replace(mMatch.Value, DBRegex.Match(fv).Value)

            Next

            ' Second pass replaces each remaining #Field# token with that field's value, converted
            ' by util.DbVarAsString. Only the first selected item is read, so an empty selection
            ' ends in the Catch.
            For Each mMatch As Match In rfieldRegex.Matches(UrlText)
                df = mMatch.Value.Trim(delims)
                fv = util.DbVarAsString(pGrid.SelectedItems(0).GetRow().DataRow(df))
                UrlText = UrlText.Replace(mMatch.Value, fv)
            Next
            'cleanup the URL in case we have less fields than the URL requested
            UrlText = UrlText.Replace("++", "+")
            UrlText = UrlText.Replace("++", "+")
            UrlText = UrlText.Replace("++", "+")

            ' Process.Start hands the string to the shell to open. On failure the message shows
            ' UrlText as far as it was built, which is empty if the lookup itself failed.
            Process.Start(UrlText)
        Catch ex As Exception
            MsgBox("Could not locate: " & UrlText)

        End Try

    End Sub
#End Region

    Public Property DataLoaded() As Boolean
        Get
            Return m_DataLoaded
        End Get
        Set(ByVal Value As Boolean)
            m_DataLoaded = Value
        End Set
    End Property
    ''' <summary>
    ''' This name is used as the grid's table name and in the URL and enrichment filters.
    ''' </summary>
    Public Property GridObject() As String
        Get
            Return m_Object
        End Get
        Set(ByVal Value As String)
            m_Object = Value
        End Set
    End Property
    ''' <summary>
    ''' Links the object table's Id to the "__0" table's Id with constraints. The child's mark
    ''' column becomes an expression that reads the parent, so a mark made on the parent shows on
    ''' the child. Adding "restore" again while it exists throws. AcceptChanges then commits all
    ''' pending row changes.
    ''' </summary>
    Public Sub addRestoreRelation()
        GRIDdataSet.Relations.Add("restore", GRIDdataSet.Tables(m_Object).Columns("Id"), GRIDdataSet.Tables(m_Object & "__0").Columns("Id"), True)
        GRIDdataSet.Tables(m_Object & "__0").Columns("AlvoRix__MarkForDeletion").Expression = "Parent.AlvoRix__MarkForDeletion"
        GRIDdataSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' The expression that reads through Parent is cleared first, so nothing refers to the relation
    ''' when it is removed. Calling this without the relation in place fails at Remove.
    ''' </summary>
    Public Sub removeRestoreRelation()
        GRIDdataSet.Tables(m_Object & "__0").Columns("AlvoRix__MarkForDeletion").Expression = Nothing
        GRIDdataSet.Relations.Remove("restore")
        GRIDdataSet.AcceptChanges()
    End Sub
End Class
