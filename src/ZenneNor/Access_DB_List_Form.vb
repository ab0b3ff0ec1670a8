' Shows a dialog that lists the machine-wide ODBC data sources from the registry, lets the user
' check exactly one, and collects a user name and password. On load, LoadDSNData calls getDSNList
' and fills the checked list box from the returned array, which is also kept in the form's dsnList
' field. Clicking OK copies the checked name and its driver into the result fields. After the
' dialog closes, the caller reads gdsn_OK, gdsn_SelectedDSN, gdsn_SelectedDriver, UID and
' passWord.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Public Class GetSystemDSN
    Dim dsnList() As DsnDataObj

#Region "Properties"
    ''' <summary>
    ''' Value is untyped, so its VisualStyle, OfficeColorScheme and OfficeCustomColor members are
    ''' resolved at runtime, and all three go into the first colour scheme only.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo()
        Set(ByVal Value)
            VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = Value.VisualStyle
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = Value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = Value.OfficeCustomColor
        End Set
    End Property

    Private m_gdsn_SelectedDSN As String
    Public Property gdsn_SelectedDSN() As String
        Get
            Return m_gdsn_SelectedDSN
        End Get
        Set(ByVal Value As String)
            m_gdsn_SelectedDSN = Value
        End Set
    End Property

    ''' <summary>
    ''' This stays False unless OK is clicked while an item is checked, so both Cancel and an empty
    ''' OK report no selection.
    ''' </summary>
    Private m_gdsn_OK As Boolean = False
    Public ReadOnly Property gdsn_OK() As Boolean
        Get
            Return m_gdsn_OK
        End Get
    End Property

    Private m_gdsn_SelectedDriver As String
    Public Property gdsn_SelectedDriver() As String
        Get
            Return m_gdsn_SelectedDriver
        End Get
        Set(ByVal Value As String)
            m_gdsn_SelectedDriver = Value
        End Set
    End Property

    Public ReadOnly Property UID() As String
        Get
            ' Reads the text box live, so the value is whatever was typed when the caller asks,
            ' even after the form has closed.
            UID = TextBoxUserName.Text
        End Get
    End Property

    Public ReadOnly Property passWord() As String
        Get
            passWord = TextBoxPassWord.Text
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Walks HKLM\Software\ODBC\ODBC.INI\ODBC Data Sources one level at a time, closing each parent
    ''' key as soon as its child is open. Each value name is a DSN and its data is the driver name.
    ''' The array grows by one slot per value, so a key with no values returns Nothing, and any
    ''' exception also returns Nothing.
    ''' </summary>
    Public Function getDSNList() As DsnDataObj()
        Dim dsnList() As DsnDataObj = Nothing
        Dim elementCnt As Integer = 0
        Dim valueList() As String
        Dim whatDSN As DsnDataObj
        Dim kp As RegistryKey
        Dim parentKey As RegistryKey
        Dim ValueName As String
        ' Matches a fixed set of characters, which are stripped from both names.
        Dim sReg As New System.Text.RegularExpressions.Regex("[\x00\x21\x22\x28\x29\x2A\x2C\x3B\x3D\x3F\x40\x5B\x5D\x7B\x7D]")

        Try

            kp = Registry.LocalMachine.OpenSubKey("Software")

            If Not (kp Is Nothing) Then
                parentKey = kp
                kp = parentKey.OpenSubKey("ODBC")
                parentKey.Close()
                If Not (kp Is Nothing) Then
                    parentKey = kp
                    kp = parentKey.OpenSubKey("ODBC.INI")
                    parentKey.Close()
                    If Not (kp Is Nothing) Then
                        parentKey = kp
                        kp = parentKey.OpenSubKey("ODBC Data Sources")
                        parentKey.Close()
                        If Not (kp Is Nothing) Then
                            valueList = kp.GetValueNames
                            For Each ValueName In valueList
                                whatDSN = New DsnDataObj
                                whatDSN.DSNName = sReg.Replace(ValueName, "") 'replace non-use system character by "" for safely VQL usage
                                ' kp.Name is the full key path, which the path-based GetValue
                                ' needs to read the value's data.
                                whatDSN.DriverName = sReg.Replace(CStr(My.Computer.Registry.GetValue(kp.Name, ValueName, Nothing)), "")
                                ReDim Preserve dsnList(elementCnt)
                                dsnList(elementCnt) = whatDSN
                                elementCnt += 1
                            Next ValueName
                        End If
                        Try
                            kp.Close()
                        Catch
                            'Do nothing
                        End Try

                    End If

                End If
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        getDSNList = dsnList
    End Function

    Private Sub LoadDSNData()
        ' Sets the form field that getDriver searches later; the local of the same name inside
        ' getDSNList does not touch it.
        dsnList = getDSNList()
        CheckedListBoxDSN.Items.Clear()
        If Not (IsNothing(dsnList)) Then
            For Each thisDSN As DsnDataObj In dsnList
                CheckedListBoxDSN.Items.Add(thisDSN.DSNName)
            Next
        End If
    End Sub

    Private Sub GetSystemDSN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadDSNData()
    End Sub

    ''' <summary>
    ''' Looks up the driver by exact, case-sensitive name. The first match wins, and an unknown name
    ''' returns an empty string.
    ''' </summary>
    Private Function getDriver(ByVal dsnName As String) As String
        For Each thisDsn As DsnDataObj In dsnList
            If thisDsn.DSNName.Equals(dsnName) Then
                Return thisDsn.DriverName
            End If
        Next
        Return ""
    End Function

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click

        If CheckedListBoxDSN.CheckedIndices.Count > 0 Then
            ' Only index 0 of the checked items is used; the SelectedIndexChanged handler keeps at
            ' most one checked.
            m_gdsn_SelectedDSN = CStr(CheckedListBoxDSN.CheckedItems(0))
            m_gdsn_SelectedDriver = getDriver(m_gdsn_SelectedDSN)
            m_gdsn_OK = True
        End If
        Me.Close()

    End Sub

    Private Sub UiButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        m_gdsn_OK = False
        Close()
    End Sub

    ''' <summary>
    ''' Forces a single checked item: selecting an item checks it and unchecks the rest. For
    ''' example, with three items and index 1 selected, items 0 and 2 are unchecked and item 1 is
    ''' checked; with SelectedIndex at -1, every item is unchecked.
    ''' </summary>
    Private Sub CheckedListBoxDSN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxDSN.SelectedIndexChanged
        Dim tmpCheckList As CheckedListBox = CType(sender, CheckedListBox)
        Dim tmpSelected As Integer = tmpCheckList.SelectedIndex

        For i As Integer = 0 To tmpCheckList.Items.Count - 1 Step 1
            'unselect each item except the one selected
            If i <> tmpSelected Then
                tmpCheckList.SetItemChecked(i, False)
            Else
                tmpCheckList.SetItemChecked(i, True)
            End If
        Next
    End Sub
End Class

Public Class DsnDataObj

    Public DSNName As String
    Public DriverName As String

End Class
