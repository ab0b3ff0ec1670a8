Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strVersionCString As String = StartupGlobals.DTGlobalPrims.ToolVersion

        ' Bitness is that of the running process, so a 32-bit build on 64-bit Windows still reads
        ' " - 32Bit".
        If Environment.Is64BitProcess Then
            strVersionCString &= " - 64Bit"
        Else
            strVersionCString &= " - 32Bit"
        End If

        Me.HSTVersion.Text = strVersionCString
        Label2.Text = "Copyright " & Now.Year & " Example Software Inc."

        If StartupGlobals.DTGlobalPrims.PowerGridOnly Then
            Label3.Text = "DemandTools - PowerGrid is developed and sold by Example Software Inc."
            ' Dates print as full month name, two-digit day and four-digit year.
            LblUserInfo.Text = "Your DemandTools - PowerGrid is valid from " & StartupGlobals.DTGlobalUserVars.ValidFrom.ToString("MMMM dd yyyy") & " to " & StartupGlobals.DTGlobalUserVars.ValidTo.ToString("MMMM dd yyyy") & " for " & StartupGlobals.DTGlobalUserVars.MaxUsers & " user licenses"
        Else
            LblUserInfo.Text = "Your DemandTools are valid from " & StartupGlobals.DTGlobalUserVars.ValidFrom.ToString("MMMM dd yyyy") & " to " & StartupGlobals.DTGlobalUserVars.ValidTo.ToString("MMMM dd yyyy") & " for " & StartupGlobals.DTGlobalUserVars.MaxUsers & " user licenses"
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub PictureBox2_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub
End Class
