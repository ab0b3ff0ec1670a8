' A round help-icon user control that looks up its help content by IconIndex and shows it as an
' HTML help bubble on a picture box. On Load it clips itself to a circle and then calls SetupCtl.
' SetupCtl reads the row for the current index from a shared DataSet, builds the help text and
' title, and sets IconNumber, which chooses the image. IconIndex must be set before Load, because
' SetupCtl reads it then. Clicks and hovers on the picture box are passed on as the control's own
' events.
Imports Janus.Data
Imports System.Xml

Public Class HelpIcon

    Public Event IconMouseHover()
    Public Event IconMouseClick()

    Private CurrentTitle As String = ""
    Private CurrentDescription As String = ""
    Private CurrentBullets() As String
    Private CurrentLink As String = ""
    Private CurrentNumber As Integer
    Private CurrentIndex As Integer = -1
    Private IconText As String = ""

    Public Property IconIndex() As Integer
        Get
            Return CurrentIndex
        End Get
        Set(ByVal value As Integer)
            CurrentIndex = value
        End Set
    End Property

    Public Property IconHelpText() As String
        Get
            Return IconText
        End Get
        Set(ByVal value As String)
            IconText = value
        End Set
    End Property

    Public Sub SetupCtl()
        Try

            Dim row As DataRow
            Dim CrtCounter As Integer = 0
            Dim strm As IO.Stream

            ' The XML resource is read only once and then kept in the shared globals, so every
            ' later icon reuses the same DataSet.
            If IsNothing(StartupGlobals.DTGlobalPrims.HelpIconDataSet) Then
                Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                StartupGlobals.DTGlobalPrims.HelpIconDataSet = New DataSet
                strm = asm.GetManifestResourceStream("DemandTools.HelpIconData.xml")
                StartupGlobals.DTGlobalPrims.HelpIconDataSet.ReadXml(strm)
            End If

            ' Takes the first row that matches; if no row matches, indexing (0) throws and the
            ' Catch puts the exception message into the bubble instead.
            row = StartupGlobals.DTGlobalPrims.HelpIconDataSet.Tables("HelpIconData").Select("IconIndex = '" & CurrentIndex & "'")(0)

            CurrentTitle = row("Title")
            CurrentDescription = row.Item("Description")
            ' Bullets are stored as one pipe-separated string, so "A|B" becomes two bullets.
            CurrentBullets = CType(row.Item("Bullets"), String).Split("|"c)
            If IsDBNull(row.Item("Link")) Then
                CurrentLink = ""
            Else
                CurrentLink = row.Item("Link")
            End If
            ' Setting the property rather than the field also updates the picture box image.
            IconNumber = row.Item("Number")

            IconText = CurrentDescription & "<hr>"
            For Each Bullet As String In CurrentBullets
                ' Only the bullets are HTML-encoded; the description and link are inserted as they
                ' are.
                IconText = IconText & addFont(System.Web.HttpUtility.HtmlEncode(Bullet), CrtCounter) & "<br>"
                CrtCounter += 1
            Next

            If CurrentLink.Length > 0 Then
                IconText &= "<br>"
                IconText &= "More information can be found <a href=""" & CurrentLink & """>here</a>"
            End If

            IconHelpBubble.SetHelpText(PictureBox1, IconText)
            IconHelpBubble.SetTitle(PictureBox1, CurrentTitle)

        Catch ex As Exception
            IconHelpBubble.SetHelpText(PictureBox1, ex.Message)
        End Try
    End Sub

    Private Function addFont(ByVal inTxt As String, ByVal Counter As Integer) As String
        Dim color As String
        Dim Remainder As Integer
        ' Alternates colours by position: counter 0 gives Black, 1 gives Blue, 2 gives Black
        ' again.
        Math.DivRem(Counter, 2, Remainder)
        If Remainder > 0 Then
            color = "Blue"
        Else
            color = "Black"
        End If

        Return "<font color = " & color & ">" & inTxt & "</font>"
    End Function

    Public Property IconNumber() As Integer
        Get
            Return CurrentNumber
        End Get
        Set(ByVal Value As Integer)
            CurrentNumber = Value

            ' Number 0 uses image 80, and numbers outside 1 to 20 use image 0.
            If Value.Equals(0) Then
                PictureBox1.Image = IconImageList.Images.Item(80)
            Else
                If Value > 0 And Value <= 20 Then
                    ' Numbers 1 to 20 are shifted by HelpIconAddValue; for example, number 3 with
                    ' an offset of 10 uses image 12.
                    PictureBox1.Image = IconImageList.Images.Item(Value + StartupGlobals.DTGlobalPrims.HelpIconAddValue - 1)
                Else
                    PictureBox1.Image = IconImageList.Images.Item(0)
                End If
            End If
        End Set
    End Property

    Private Sub HelpIcon_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        RaiseEvent IconMouseClick()
    End Sub

    Private Sub HelpIcon_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        RaiseEvent IconMouseHover()
    End Sub

    Private Sub HelpIcon_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'make the control circular
        Dim graphic As New System.Drawing.Drawing2D.GraphicsPath()
        ' A 24 by 24 ellipse, so anything outside that circle is clipped away.
        graphic.AddEllipse(0, 0, 24, 24)
        Dim rg As Region = New Region(graphic)
        Me.Region = rg
        graphic.Dispose()

        SetupCtl()
    End Sub

End Class
