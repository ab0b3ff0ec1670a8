' Holds one log record and renders it as a single CSV line for LogFile. Every text field starts as
' an empty string and the timestamp is taken at construction, so unset fields print as empty
' columns; reset restores that state for reuse.
Imports VB = Microsoft.VisualBasic
Imports System.Text

Namespace DTGlobals
Public Class LogFileEntry

    Private m_LogTime As DateTime = VB.Now
    Public DemandToolsComponent As String = ""
    Public Action As String = ""
    Public SalesforceObject As String = ""
    Public SalesforceOperation As String = ""
    Public FromID As String = ""
    Public ToID As String = ""
    Public ErrorMessage As String = ""
    Public FromCustomField As String = ""
    Public ToCustomField As String = ""

    Public Property LogTime() As DateTime
        Get
            Return Me.m_LogTime
        End Get
        Set(ByVal value As DateTime)
            Me.m_LogTime = value
        End Set
    End Property

    Sub New()
        'new entry stuff

        Me.m_LogTime = VB.Now
        Me.DemandToolsComponent = ""
        Me.Action = ""
        Me.SalesforceObject = ""
        Me.SalesforceOperation = ""
        Me.FromID = ""
        Me.ToID = ""
        Me.FromCustomField = ""
        Me.ToCustomField = ""
        Me.ErrorMessage = ""

    End Sub

    Sub reset()

        Me.m_LogTime = VB.Now
        Me.DemandToolsComponent = ""
        Me.Action = ""
        Me.SalesforceObject = ""
        Me.SalesforceOperation = ""
        Me.FromID = ""
        Me.ToID = ""
        Me.FromCustomField = ""
        Me.ToCustomField = ""
        Me.ErrorMessage = ""

    End Sub

    Sub New(ByVal iDemandToolsComponent As String, ByVal iAction As String, Optional ByVal iSalesforceObject As String = "", Optional ByVal iSalesforceOperation As String = "", Optional ByVal iFromID As String = "", Optional ByVal iToID As String = "", Optional ByVal iFromCustomField As String = "", Optional ByVal iToCustomField As String = "", Optional ByVal iErrorMessage As String = "")

        m_LogTime = VB.Now
        DemandToolsComponent = iDemandToolsComponent
        Action = iAction
        SalesforceObject = iSalesforceObject
        SalesforceOperation = iSalesforceOperation
        FromID = iFromID
        ToID = iToID
        FromCustomField = iFromCustomField
        ToCustomField = iToCustomField
        ErrorMessage = iErrorMessage

    End Sub

    Function toLogString() As String
        Dim logStr As New StringBuilder
        logStr.Length = 0
        ' Local time in ISO-style form, with zzz adding the UTC offset. The columns follow in the
        ' order component, action, object, operation, FromID, ToID, FromCustomField,
        ' ToCustomField, error. Only Action and ErrorMessage are quoted and cleaned; the others
        ' are written as stored.
        logStr.Append(Me.m_LogTime.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        logStr.Append(",")
        logStr.Append(Me.DemandToolsComponent)
        logStr.Append(",")
        logStr.Append(CleanPrintChars(Me.Action))
        logStr.Append(",")
        logStr.Append(Me.SalesforceObject)
        logStr.Append(",")
        logStr.Append(Me.SalesforceOperation)
        logStr.Append(",")
        logStr.Append(Me.FromID)
        logStr.Append(",")
        logStr.Append(Me.ToID)
        logStr.Append(",")
        logStr.Append(Me.FromCustomField)
        logStr.Append(",")
        logStr.Append(Me.ToCustomField)
        logStr.Append(",")
        logStr.Append(CleanPrintChars(Me.ErrorMessage))
        Return logStr.ToString
    End Function

    Private Function CleanPrintChars(ByVal inStr As String) As String
        inStr = inStr.Replace(Chr(13), "<CR>")
        inStr = inStr.Replace(Chr(10), "<LF>")
        inStr = inStr.Replace(Chr(34), "'")
        inStr = inStr.Replace("file://", "")
        Return Chr(34) & inStr & Chr(34)
    End Function
End Class
End Namespace
