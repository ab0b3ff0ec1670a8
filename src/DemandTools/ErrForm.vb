''' <summary>
''' Displays an error message, then ends DemandTools through util.EndDemandTools(False) when Button1
''' is clicked or when Timer1 ticks, whichever comes first.
''' </summary>
Public Class ErrForm

    Private m_errormsg As String
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        util.EndDemandTools(False)
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        util.EndDemandTools(False)
    End Sub

    Public Property Errormsg As String
        Get
            Return m_errormsg
        End Get
        Set(value As String)
            m_errormsg = value
        End Set
    End Property

    Private Sub ErrForm_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' Errormsg must be set before the form is shown, because later changes do not reach the
        ' text box.
        TextBoxError.Text = m_errormsg
        Timer1.Enabled = True
    End Sub
End Class
