Imports System.Reflection

Namespace Reporting

''' <summary>
''' Read-only view of one report or dashboard definition: its description above a tree of the
''' metadata object's properties. Set InObject and the texts, call ShowTree, then ShowDialog.
''' </summary>
Public Class SingleReporView
    Inherits Form

    ''' <summary>
    ''' Nesting deeper than this is not expanded; metadata definitions stay well inside it.
    ''' </summary>
    Private Const MaxDepth As Integer = 12

    Private ReadOnly components As New System.ComponentModel.Container()
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Private ReadOnly TreeViewReport As New TreeView()
    Private ReadOnly TextBoxDescription As New TextBox()
    Private WithEvents ButtonClose As New Button()

    Public InObject As Object

    Public Sub New()
        officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(components)
        officeFormAdornerDT.Form = Me
        TextBoxDescription.Dock = DockStyle.Top
        TextBoxDescription.Multiline = True
        TextBoxDescription.ReadOnly = True
        TextBoxDescription.Height = 48
        TreeViewReport.Dock = DockStyle.Fill
        ButtonClose.Text = "Close"
        ButtonClose.Dock = DockStyle.Bottom
        ' Docking is laid out from the last-added control back, so the bottom button and top
        ' description take their space first and the Fill tree, added first, gets what remains
        ' between them.
        Controls.Add(TreeViewReport)
        Controls.Add(TextBoxDescription)
        Controls.Add(ButtonClose)
        ' Pressing Escape clicks ButtonClose, which closes the form.
        CancelButton = ButtonClose
        ClientSize = New Size(420, 480)
        ' Manual placement keeps the position a caller sets through FormLocation; otherwise the
        ' form would pick its own default position when shown.
        StartPosition = FormStartPosition.Manual
    End Sub

    Public Property Description() As String
        Get
            Return TextBoxDescription.Text
        End Get
        Set(ByVal value As String)
            TextBoxDescription.Text = value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    ''' <summary>
    ''' Screen position of the form's top left corner.
    ''' </summary>
    Public Property FormLocation() As Point
        Get
            Return Location
        End Get
        Set(ByVal value As Point)
            Location = value
        End Set
    End Property

    Public Sub ShowTree()
        ' BeginUpdate holds repainting until EndUpdate, so the whole tree is drawn once.
        ' Nodes.Clear lets ShowTree be called again without stacking a second tree.
        TreeViewReport.BeginUpdate()
        TreeViewReport.Nodes.Clear()
        ' The root is labelled with the form's Name, not with Title.
        Dim root As TreeNode = TreeViewReport.Nodes.Add(Name)
        AddChildren(root, InObject, 0)
        root.Expand()
        TreeViewReport.EndUpdate()
    End Sub

    ''' <summary>
    ''' One node per set property: plain values as "name: value", objects and lists as a node with
    ''' their own properties or items below it.
    ''' </summary>
    Private Sub AddChildren(ByVal parent As TreeNode, ByVal obj As Object, ByVal depth As Integer)
        ' Depth rises by one per nested object, so a chain of references, even a cycle, stops
        ' after twelve levels below the root.
        If obj Is Nothing OrElse depth >= MaxDepth Then Exit Sub
        For Each prop As PropertyInfo In obj.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            ' Indexed properties cannot be read with a null index list, and write-only ones cannot
            ' be read, so both are passed over.
            If prop.GetIndexParameters.Length > 0 OrElse Not prop.CanRead Then Continue For
            ' Boolean properties whose names end in "Specified" are left out of the tree.
            If prop.Name.EndsWith("Specified") AndAlso prop.PropertyType Is GetType(Boolean) Then Continue For
            Dim value As Object = prop.GetValue(obj, Nothing)
            ' Unset properties get no node at all.
            If value Is Nothing Then Continue For
            If IsPlain(value) Then
                parent.Nodes.Add(prop.Name & ": " & value.ToString)
            ElseIf TypeOf value Is Array Then
                Dim listNode As TreeNode = parent.Nodes.Add(prop.Name)
                ' Elements of a plain type become their own text nodes, objects go under a node
                ' named by their type one level deeper, and null elements are dropped.
                For Each element As Object In CType(value, Array)
                    If IsPlain(element) Then
                        listNode.Nodes.Add(element.ToString)
                    ElseIf element IsNot Nothing Then
                        AddChildren(listNode.Nodes.Add(element.GetType.Name), element, depth + 1)
                    End If
                Next
            Else
                AddChildren(parent.Nodes.Add(prop.Name), value, depth + 1)
            End If
        Next
    End Sub

    Private Shared Function IsPlain(ByVal value As Object) As Boolean
        ' Decimal and Date are tested apart because they are not primitive types; enums show their
        ' member name.
        Return value IsNot Nothing AndAlso (TypeOf value Is String OrElse value.GetType.IsPrimitive OrElse TypeOf value Is [Enum] OrElse TypeOf value Is Date OrElse TypeOf value Is Decimal)
    End Function

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing the container also disposes the adorner that was created inside it in New.
        If disposing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class

End Namespace
