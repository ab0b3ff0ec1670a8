''' <summary>
''' Shows a message dialog whose title is the window caption and whose body is a rich text box.
''' Setting MessageText turns every backslash into a forward slash, so reading it back returns the
''' changed text. A clicked link is started with Process.Start after each "~" becomes a space, and a
''' failure is shown in a message box. OK closes the form.
''' </summary>
Public Class DtMsgBox

    Public Property MessageTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property


    Public Property MessageText() As String
        Get
            Return Me.RichTextBoxMessageText.Text
        End Get
        Set(ByVal Value As String)
            Me.RichTextBoxMessageText.Text = Value.Replace("\", "/")
        End Set
    End Property


    Private Sub ButtonOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.Close()
    End Sub


    Private Sub RichTextBoxMessageText_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBoxMessageText.LinkClicked
        Try ' to start a new Internet Browser Window 
            Process.Start(e.LinkText.Replace("~", " "))
        Catch ex As Exception 'Process.Start failed 
            MsgBox("Error accessing data: " & ex.Message, MsgBoxStyle.Information, "DemandTools")
        End Try
    End Sub

End Class
