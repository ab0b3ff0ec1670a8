Public Class SortOrder
    ''' <summary>
    ''' Field names supplied through getFields. Reset reuses them to rebuild the three drop-down
    ''' lists, so they stay until the next assignment.
    ''' </summary>
    Private m_getFields() As String
    ''' <summary>
    ''' Ascending flags that run parallel to the array last returned by sortedFields. Only that
    ''' getter fills it, and Reset sets it back to Nothing.
    ''' </summary>
    Private m_sortedOrders() As Boolean = Nothing
    Public Event Sort()
    Public Event ClearSort()

    ''' <summary>
    ''' Copies the style settings into the first color scheme only.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds each of the three lists as "None", then the stored fields, then "PG_Score", and
    ''' selects "None" in all of them. Any exception is caught and ignored, so a partial rebuild can
    ''' remain.
    ''' </summary>
    Public Sub Reset()
        Try
            Me.SortColumn1.Clear()
            Me.SortColumn2.Clear()
            Me.SortColumn3.Clear()
            Me.SortColumn1.addField = "None"
            Me.SortColumn2.addField = "None"
            Me.SortColumn3.addField = "None"

            'Add getFields
            If Not IsNothing(m_getFields) Then
                ' Each field goes into all three lists in the same order, so the lists stay
                ' identical.
                For Each strField As String In m_getFields
                    Me.SortColumn1.addField = strField
                    Me.SortColumn2.addField = strField
                    Me.SortColumn3.addField = strField
                Next
            End If

            'Add PG_Score
            Me.SortColumn1.addField = "PG_Score"
            Me.SortColumn2.addField = "PG_Score"
            Me.SortColumn3.addField = "PG_Score"

            Me.SortColumn1.Text = "None"
            Me.SortColumn2.Text = "None"
            Me.SortColumn3.Text = "None"

            ' Clears the old orders, so sortedOrders returns Nothing until sortedFields is read
            ' again.
            m_sortedOrders = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike Reset, this keeps the current picks. Each column's text is saved, the lists are
    ''' rebuilt from the new fields, and the text is put back. An empty text is saved as "None".
    ''' </summary>
    Public WriteOnly Property getFields() As String()
        Set(ByVal value As String())
            'Remember Dropdown1,2,3
            Dim text1 As String
            If Me.SortColumn1.Text.Length > 0 Then
                text1 = Me.SortColumn1.Text
            Else
                text1 = "None"
            End If

            Dim text2 As String
            If Me.SortColumn2.Text.Length > 0 Then
                text2 = Me.SortColumn2.Text
            Else
                text2 = "None"
            End If

            Dim text3 As String
            If Me.SortColumn3.Text.Length > 0 Then
                text3 = Me.SortColumn3.Text
            Else
                text3 = "None"
            End If

            ' Stored before the rebuild so a later Reset uses the same list.
            m_getFields = value
            Me.SortColumn1.Clear()
            Me.SortColumn2.Clear()
            Me.SortColumn3.Clear()
            Me.SortColumn1.addField = "None"
            Me.SortColumn2.addField = "None"
            Me.SortColumn3.addField = "None"

            'Add getFields
            For Each strField As String In m_getFields
                Me.SortColumn1.addField = strField
                Me.SortColumn2.addField = strField
                Me.SortColumn3.addField = strField
            Next

            'Add PG_Score
            Me.SortColumn1.addField = "PG_Score"
            Me.SortColumn2.addField = "PG_Score"
            Me.SortColumn3.addField = "PG_Score"

            Me.SortColumn1.Text = text1
            Me.SortColumn2.Text = text2
            Me.SortColumn3.Text = text3
        End Set
    End Property

    ''' <summary>
    ''' Skips columns that show "None" and packs the rest in column order. For example, column 1
    ''' "None", 2 "Name" and 3 "City" give {"Name","City"}. Returns Nothing when all three show
    ''' "None".
    ''' </summary>
    Public Property sortedFields() As String()
        Get
            Dim strSortedFields() As String = Nothing
            Dim intArrayLength As Integer = 0
            If Not Me.SortColumn1.Text.Equals("None") Then
                ReDim Preserve strSortedFields(intArrayLength)
                ' Reading this property also writes m_sortedOrders, so index i of both arrays
                ' refers to the same column. In the example above, the Ascending flags of columns
                ' 2 and 3 land at indexes 0 and 1.
                ReDim Preserve m_sortedOrders(intArrayLength)
                strSortedFields(intArrayLength) = Me.SortColumn1.Text
                m_sortedOrders(intArrayLength) = Me.SortColumn1.Ascending
                intArrayLength += 1
            End If
            If Not Me.SortColumn2.Text.Equals("None") Then
                ReDim Preserve strSortedFields(intArrayLength)
                ReDim Preserve m_sortedOrders(intArrayLength)
                strSortedFields(intArrayLength) = Me.SortColumn2.Text
                m_sortedOrders(intArrayLength) = Me.SortColumn2.Ascending
                intArrayLength += 1
            End If
            If Not Me.SortColumn3.Text.Equals("None") Then
                ReDim Preserve strSortedFields(intArrayLength)
                ReDim Preserve m_sortedOrders(intArrayLength)
                strSortedFields(intArrayLength) = Me.SortColumn3.Text
                m_sortedOrders(intArrayLength) = Me.SortColumn3.Ascending
                intArrayLength += 1
            End If

            Return strSortedFields
        End Get
        Set(ByVal value As String())
            ' Nothing leaves all columns unchanged. A shorter array sets the columns past its end
            ' to "None", so {"Name"} selects "Name" in column 1 and "None" in columns 2 and 3.
            If Not IsNothing(value) Then
                If value.Length >= 1 Then
                    Me.SortColumn1.Text = value(0)
                Else
                    Me.SortColumn1.Text = "None"
                End If
                If value.Length >= 2 Then
                    Me.SortColumn2.Text = value(1)
                Else
                    Me.SortColumn2.Text = "None"
                End If
                If value.Length >= 3 Then
                    Me.SortColumn3.Text = value(2)
                Else
                    Me.SortColumn3.Text = "None"
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the flags from the last sortedFields read, so sortedFields has to be read
    ''' first for them to match. The setter writes straight to the columns by position, with no
    ''' "None" skipping.
    ''' </summary>
    Public Property sortedOrders() As Boolean()
        Get
            Return m_sortedOrders
        End Get
        Set(ByVal value As Boolean())
            ' Columns past the end of the array keep their current direction.
            If Not IsNothing(value) Then
                If value.Length >= 1 Then
                    Me.SortColumn1.Ascending = value(0)
                End If
                If value.Length >= 2 Then
                    Me.SortColumn2.Ascending = value(1)
                End If
                If value.Length >= 3 Then
                    Me.SortColumn3.Ascending = value(2)
                End If
            End If
        End Set
    End Property

    ' Do Sorting
    Private Sub UiButtonShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonShow.Click
        ' Only raises the event. No sorting happens here; the chosen fields and directions are
        ' available through sortedFields and sortedOrders.
        RaiseEvent Sort()
    End Sub

    ' Reset Sort
    Private Sub UiButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonReset.Click
        ' Only raises the event. The columns are not cleared here; Reset does that when it is
        ' called.
        RaiseEvent ClearSort()
    End Sub
End Class
