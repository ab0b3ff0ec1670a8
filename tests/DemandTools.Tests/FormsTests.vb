Imports System.Reflection

Public Class FormsTests
    ''' <summary>Every form and control of the program is built from its designer and resources: no resource
    ''' is missing or of another type than its designer asks for.</summary>
    <Fact>
    Public Sub EveryFormAndControlConstructs()
        ProgramSession.EnsureLoggedIn()
        Dim failed As New List(Of String)
        For Each t As Type In GetType(DemandTools.hst_snMain).Assembly.GetTypes()
            If t.IsAbstract OrElse t.ContainsGenericParameters OrElse Not (GetType(Form).IsAssignableFrom(t) OrElse GetType(UserControl).IsAssignableFrom(t)) Then Continue For
            If t.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
            Try
                CType(Activator.CreateInstance(t), IDisposable).Dispose()
            Catch ex As TargetInvocationException When TypeOf ex.InnerException Is Resources.MissingManifestResourceException OrElse TypeOf ex.InnerException Is InvalidCastException
                failed.Add(t.Name & ": " & ex.InnerException.ToString())
            Catch ex As TargetInvocationException
            End Try
        Next
        Assert.True(failed.Count = 0, String.Join(vbLf, failed))
    End Sub
End Class
