Imports System.Reflection
Imports System.Text

''' <summary>
''' Writes an object's public fields and properties as indented text for the dump log. Nested
''' objects and list items are written down to the given number of levels.
''' </summary>
Public Class ObjectDumper

    Private ReadOnly _startLevel As Integer

    ''' <param name="startLevel">Indent level of the first line, two spaces each.</param>
    Public Sub New(ByVal startLevel As Integer)
        _startLevel = startLevel
    End Sub

    ''' <summary>
    ''' Every value takes one line, with nested ones two spaces deeper. For example, Item(order, 1)
    ''' writes the order's type name and then one line per readable member, and any object among
    ''' those members appears only as its type name.
    ''' </summary>
    Public Function Item(ByVal obj As Object, ByVal levels As Integer) As String
        Dim sb As New StringBuilder
        WriteValue(sb, "", obj, _startLevel, levels)
        Return sb.ToString
    End Function

    Private Sub WriteValue(ByVal sb As StringBuilder, ByVal prefix As String, ByVal obj As Object, ByVal level As Integer, ByVal levelsLeft As Integer)
        Dim indent As New String(" "c, level * 2)
        If obj Is Nothing Then
            sb.AppendLine(indent & prefix & "Nothing")
        ElseIf TypeOf obj Is String OrElse obj.GetType.IsPrimitive OrElse TypeOf obj Is [Enum] OrElse TypeOf obj Is Date OrElse TypeOf obj Is Decimal Then
            ' Strings are tested before IEnumerable, so they print whole rather than character by
            ' character. These simple values print even when no levels remain.
            sb.AppendLine(indent & prefix & obj.ToString)
        ElseIf levelsLeft <= 0 Then
            sb.AppendLine(indent & prefix & "{" & obj.GetType.Name & "}")
        ElseIf TypeOf obj Is IEnumerable Then
            sb.AppendLine(indent & prefix & "{" & obj.GetType.Name & "}")
            Dim i As Integer = 0
            For Each element As Object In CType(obj, IEnumerable)
                ' Each element and each member uses up one level, so a depth limit of zero stops
                ' at the type name.
                WriteValue(sb, "[" & i & "]: ", element, level + 1, levelsLeft - 1)
                i += 1
            Next
        Else
            sb.AppendLine(indent & prefix & "{" & obj.GetType.Name & "}")
            For Each member As MemberInfo In obj.GetType.GetMembers(BindingFlags.Public Or BindingFlags.Instance)
                Dim value As Object
                Try
                    If member.MemberType = MemberTypes.Field Then
                        value = CType(member, FieldInfo).GetValue(obj)
                    ElseIf member.MemberType = MemberTypes.Property AndAlso CType(member, PropertyInfo).CanRead AndAlso CType(member, PropertyInfo).GetIndexParameters.Length = 0 Then
                        value = CType(member, PropertyInfo).GetValue(obj, Nothing)
                    Else
                        ' Methods, events, constructors, write-only properties and indexed
                        ' properties are skipped.
                        Continue For
                    End If
                Catch ex As Exception
                    ' A getter that throws is written as its innermost error message in angle
                    ' brackets, and the dump carries on with the next member.
                    value = "<" & ex.GetBaseException.Message & ">"
                End Try
                WriteValue(sb, member.Name & ": ", value, level + 1, levelsLeft - 1)
            Next
        End If
    End Sub

End Class
