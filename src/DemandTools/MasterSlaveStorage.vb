' Builds master/slave sets from duplicate-key groups and stores them keyed by the lowercased group
' key. The groups are read either from a VistaDB table or from an in-memory DataTable. Both
' loaders read rows ordered by key, then icon ascending, then score descending, so the first row
' of a key becomes the master and later rows become slaves. A set is stored only when the key
' changes or the rows run out, and only if it has at least one slave. Add, Remove and Item
' lowercase their key, so lookups ignore case.
Imports VistaDB.Provider

Public Class MasterSlaveStorage
    Inherits System.Collections.DictionaryBase

    Public Sub Add(ByVal key As String, ByVal msData As MasterSlaveSet)
        ' A key already present in any casing throws.
        Me.Dictionary.Add(key.ToLower, msData)
    End Sub

    Public Sub Remove(ByVal key As String)
        Me.Dictionary.Remove(key.ToLower)
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal key As String) As MasterSlaveSet
        Get
            Try
                ' A missing key yields Nothing from the underlying table. A Nothing key throws on
                ' ToLower, and that is also turned into Nothing.
                Return Me.Dictionary(key.ToLower)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    Public ReadOnly Property GroupKeys() As Object
        Get
            ' Keys come back lowercased, as they were stored.
            Return Me.Dictionary.Keys
        End Get
    End Property

    Public Sub SetMasterSlavesVista(ByVal dbFileName As String, ByVal tableName As String, ByVal dupeGroups() As String, Optional ByVal setContactParentData As Boolean = False)
        Dim curDupeKey As String
        ' Sentinel so that the first row always starts a new group.
        Dim prevDupeKey As String = "ZZZZZZZZZZZZZZZZZZZZZZZZ"
        Dim curRecordID As String = String.Empty
        Dim curMasterSlaveSet As MasterSlaveSet = Nothing
        ' Ordering by the varbinary cast sorts keys by raw bytes. This keeps rows with exactly
        ' equal keys together, which matters because the group test below compares
        ' case-sensitively.
        Dim sSQL As String = "SELECT Id,AlvoRix_Icon,OwnerId,AlvoRix_dupeKey,cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted "
        If setContactParentData Then
            sSQL += ",AccountId"
        End If
        sSQL += " FROM " + tableName + " WHERE AlvoRix_Use = True"
        If Not IsNothing(dupeGroups) Then
            ' With dupeGroups set to Nothing, every used row is read; otherwise quotes in each key
            ' are doubled before the keys are placed in the IN list.
            sSQL += " AND AlvoRix_dupeKey IN (" + util.strArray2CSV(util.EscapeArray(dupeGroups, "'", "''"), ",", "'", "", "") + ")"
        End If
        ' Icon ascending comes before score, so a lower icon value outranks a higher score when
        ' the master is chosen.
        sSQL += " ORDER BY AlvoRix_DupeKeySorted, AlvoRix_Icon ASC, AlvoRix_Score DESC"

        ' Quotes in the file name are escaped because the name sits inside a quoted data source
        ' value.
        Using VistaConn As New VistaDBConnection("data source = '" & util.escapeSingleQuotes(dbFileName, False) & "'")
            VistaConn.Open()
            Using VistaCommand As New VistaDBCommand()
                VistaCommand.CommandText = sSQL
                VistaCommand.Connection = VistaConn

                Using reader As VistaDBDataReader = VistaCommand.ExecuteReader()
                    While reader.Read()
                        curDupeKey = reader.Item("AlvoRix_DupeKey")
                        curRecordID = reader.Item("Id")

                        If Not curDupeKey.Equals(prevDupeKey) Then
                            'New group
                            'Add previous set
                            If Not IsNothing(curMasterSlaveSet) AndAlso curMasterSlaveSet.SlaveCount > 0 Then
                                Me.Dictionary.Add(curMasterSlaveSet.GroupKey.ToLower, curMasterSlaveSet)
                            End If
                            'Create new
                            curMasterSlaveSet = New MasterSlaveSet
                            curMasterSlaveSet.GroupKey = curDupeKey
                            curMasterSlaveSet.Master = curRecordID
                            curMasterSlaveSet.CurMasterIcon = reader.Item("AlvoRix_Icon")
                            curMasterSlaveSet.MasterOwnerId = reader.Item("OwnerId")
                            prevDupeKey = curDupeKey
                            If setContactParentData Then
                                curMasterSlaveSet.MasterAccountID = util.DbVarAsString(reader.Item("AccountId"))
                            End If
                        Else
                            'Slave same dupekey group
                            ReDim Preserve curMasterSlaveSet.Slaves(curMasterSlaveSet.SlaveCount)
                            curMasterSlaveSet.Slaves(curMasterSlaveSet.SlaveCount) = curRecordID
                            If setContactParentData Then
                                ReDim Preserve curMasterSlaveSet.SlaveAccountIDs(curMasterSlaveSet.SlaveCount)
                                curMasterSlaveSet.SlaveAccountIDs(curMasterSlaveSet.SlaveCount) = util.DbVarAsString(reader.Item("AccountId"))
                            End If
                            curMasterSlaveSet.SlaveCount += 1
                        End If
                    End While

                    'Add the final master slave set (previous one was not added as there was no group change)
                    If Not IsNothing(curMasterSlaveSet) AndAlso curMasterSlaveSet.SlaveCount > 0 Then
                        Me.Dictionary.Add(curMasterSlaveSet.GroupKey.ToLower, curMasterSlaveSet)
                    End If
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Same grouping as SetMasterSlavesVista, over rows whose AlvoRix_Use is true. Keys are
    ''' lowercased, as Add, Remove and Item use them.
    ''' </summary>
    Public Sub SetMasterSlaves(ByRef mainTable As DataTable, Optional ByVal setContactParentData As Boolean = False)
        Dim curDupeKey As String
        Dim prevDupeKey As String = "ZZZZZZZZZZZZZZZZZZZZZZZZ"
        Dim curRecordID As String = String.Empty
        Dim curMasterSlaveSet As MasterSlaveSet = Nothing

        ' The filter expression is the boolean column itself. Sorting here uses the DataTable's
        ' own string comparison rather than byte order, and the grouping test below still relies
        ' on equal keys being adjacent.
        For Each row As DataRow In mainTable.Select("AlvoRix_Use", "AlvoRix_DupeKey, AlvoRix_Icon ASC, AlvoRix_Score DESC")
            ' A null dupe key or Id cannot be converted to String and throws.
            curDupeKey = row.Item("AlvoRix_DupeKey")
            curRecordID = row.Item("Id")

            If Not curDupeKey.Equals(prevDupeKey) Then
                'New group
                'Add previous set
                If Not IsNothing(curMasterSlaveSet) AndAlso curMasterSlaveSet.SlaveCount > 0 Then
                    Me.Dictionary.Add(curMasterSlaveSet.GroupKey.ToLower, curMasterSlaveSet)
                End If
                curMasterSlaveSet = New MasterSlaveSet
                curMasterSlaveSet.GroupKey = curDupeKey
                curMasterSlaveSet.Master = curRecordID
                curMasterSlaveSet.CurMasterIcon = row.Item("AlvoRix_Icon")
                curMasterSlaveSet.MasterOwnerId = row.Item("OwnerId")
                prevDupeKey = curDupeKey
                If setContactParentData Then
                    curMasterSlaveSet.MasterAccountID = util.DbVarAsString(row.Item("AccountId"))
                End If
            Else
                'Slave
                ReDim Preserve curMasterSlaveSet.Slaves(curMasterSlaveSet.SlaveCount)
                curMasterSlaveSet.Slaves(curMasterSlaveSet.SlaveCount) = curRecordID
                If setContactParentData Then
                    ReDim Preserve curMasterSlaveSet.SlaveAccountIDs(curMasterSlaveSet.SlaveCount)
                    curMasterSlaveSet.SlaveAccountIDs(curMasterSlaveSet.SlaveCount) = util.DbVarAsString(row.Item("AccountId"))
                End If
                curMasterSlaveSet.SlaveCount += 1
            End If
        Next

        'Add the final master slave set
        If Not IsNothing(curMasterSlaveSet) AndAlso curMasterSlaveSet.SlaveCount > 0 Then
            Me.Dictionary.Add(curMasterSlaveSet.GroupKey.ToLower, curMasterSlaveSet)
        End If

    End Sub

End Class

''' <summary>
''' Holds one duplicate group. Master and the first SlaveCount entries of Slaves are record ids, and
''' Slaves stays Nothing until a slave is added. MasterAccountID and SlaveAccountIDs are filled only
''' when the loader is asked for parent data.
''' </summary>
Public Class MasterSlaveSet
    Public GroupKey As String
    Public Master As String = String.Empty
    Public Slaves() As String = Nothing
    Public SlaveCount As Integer = 0
    Public CurMasterIcon As Integer = 0
    Public MasterOwnerId As String
    Public MasterAccountID As String = ""
    Public SlaveAccountIDs() As String
End Class
