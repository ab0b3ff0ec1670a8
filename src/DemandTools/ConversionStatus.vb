''' <summary>
''' Shows lead, contact and account counts in labels and passes clicks on the update button out as
''' the UpdateData event, so the handler does the refresh. Counts use group separators, so 12345
''' shows as "12,345" under a culture that uses commas, and Clear blanks all three labels.
''' </summary>
Public Class ConversionStatus

    Public Event UpdateData()
    WriteOnly Property UpdateButtonVisibility()
        Set(ByVal value)
            uIButtonUpdate.Visible = value
        End Set
    End Property
    WriteOnly Property LeadCount() As Integer
        Set(ByVal value As Integer)
            ' The "0" in the format keeps at least one digit, so a count of zero shows as "0", not
            ' blank.
            LabelLeadCount.Text = value.ToString("##,0")
        End Set
    End Property
    WriteOnly Property ContactCount() As Integer
        Set(ByVal value As Integer)
            LabelContactCount.Text = value.ToString("##,0")
        End Set
    End Property
    WriteOnly Property AccountCount() As Integer
        Set(ByVal value As Integer)
            LabelAccountCount.Text = value.ToString("##,0")
        End Set
    End Property
    Public Sub Clear()
        LabelAccountCount.Text = ""
        LabelLeadCount.Text = ""
        LabelContactCount.Text = ""
    End Sub
    Private Sub uIButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIButtonUpdate.Click
        RaiseEvent UpdateData()
    End Sub
End Class
