' Test form that builds a Dynamics FetchXML query from a typed entity name, chosen fields and
' optional where conditions, then fetches records through one shared DataAccess gateway. Setting
' the entity prepares the field and where controls. Go loads credentials and the query into the
' gateway and starts the fetch. The completion event shows the returned JSON and toggles Next,
' which fetches again on the same gateway.
Imports Newtonsoft.Json.Linq

Imports DynamicsApiGW

Public Class Testing2
    Private WithEvents gwCRM As New DataAccess
    Private Sub ButtonUseObject_Click(sender As Object, e As EventArgs) Handles ButtonUseObject.Click
        fsShowFields.FieldObject = TextBoxObject.Text
        fsShowFields.SetupControl()
        WhereCond31.wc_ClearWhere()
        WhereCond31.wc_Object = TextBoxObject.Text
        WhereCond31.SetupWhere()

    End Sub

    Private Sub Go_Click(sender As Object, e As EventArgs) Handles Go.Click
        Dim sele As DataTable = fsShowFields.DynamicsFieldSelectDataSet.Tables("FieldSelect")
        Dim wher As DataTable = Nothing
        ' Where conditions are passed only when at least one row exists; otherwise Nothing goes to
        ' the FetchXML generator.
        If WhereCond31.wc_WhereDataSet.Tables("WhereCond").Rows.Count > 0 Then
            wher = WhereCond31.wc_DynamicsWhereDataSet.Tables("WhereCond")
        End If

        gwCRM.Reset()
        gwCRM.AuthToken = StartupGlobals.DTGlobalPrims.CrmApiWrapper.AuthenticationToken
        gwCRM.BaseUri = StartupGlobals.DTGlobalPrims.CrmApiWrapper.ServiceUri
        ' Entity name is normalised, so " Account " becomes "account".
        gwCRM.EntityName = TextBoxObject.Text.ToLower.Trim
        gwCRM.EntityFields = fsShowFields.FieldSelectFields
        gwCRM.FetchXmlObject = gwCRM.GenerateDynamicsFetchXml(gwCRM.EntityName, sele, wher, False)
        TextBoxFetchXML.Text = gwCRM.FormattedFetchXml
        gwCRM.GetEntityRecords()

    End Sub

    Private Sub gwCRM_fetchDone() Handles gwCRM.GetEntityRecordsWithFetchXml_Done
        If Not IsNothing(gwCRM.ReturnJson) Then
            TextBox4.Text = gwCRM.ReturnJson.ToString
            ' Next stays enabled only while the gateway reports it is not done.
            If gwCRM.Done = False Then
                ButtonNext.Enabled = True
            Else
                ButtonNext.Enabled = False
            End If
        Else
            TextBox4.Text = "No data returned"
        End If

    End Sub

    Private Sub ButtonNext_Click(sender As Object, e As EventArgs) Handles ButtonNext.Click

        ' No Reset here, so the query state left by Go is reused.
        gwCRM.GetEntityRecords()
    End Sub

    Private Sub ButtonFilter_Click(sender As Object, e As EventArgs) Handles ButtonFilter.Click


    End Sub
End Class
