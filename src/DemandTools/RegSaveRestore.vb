' Saves and restores the DemandTools settings kept under a current-user registry key, using the
' ComponentSpace registry toolkit. The parameterless export asks for a path and passes it to the
' path overload. That overload picks the XML or .reg format by file extension. The import reads a
' file back without prompting.
Imports ComponentSpace.RegistryToolkit


Public Class RegSaveRestore

    Public Sub ExportSaveFile()
        Dim sfFile As New System.Windows.Forms.SaveFileDialog()
        sfFile.DefaultExt = "reg"
        sfFile.Filter = "DemandTools Profiles|*.reg"
        sfFile.Title = "Save DemandTools Profile Settings"
        If sfFile.ShowDialog = DialogResult.OK Then
            ExportSaveFile(sfFile.FileName)
        End If
    End Sub

    Public Sub ExportSaveFile(ByVal fileName As String)
        Dim key As Microsoft.Win32.RegistryKey = RegistryHelper.OpenKey("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\DemandTools")
        Try
            ' Only an ".xml" extension, in any case, selects XML; every other name is written in
            ' .reg format.
            If fileName.ToLower.EndsWith(".xml") Then
                RegistryXmlExporter.ExportFile(key, fileName)
            Else
                RegistryExporter.ExportFile(key, fileName)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The profile settings could not be saved: " & ex.Message, "Save DemandTools Profile Settings", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' The key is closed whether or not the export succeeded; this is skipped when no key
            ' was obtained.
            If key IsNot Nothing Then
                key.Close()
            End If
        End Try

    End Sub

    Public Sub LoadSaveFile(ByVal fileName As String)
        ' Unlike export, import errors are not caught here and reach the caller.
        RegistryImporter.ImportFile(fileName)
    End Sub

End Class
