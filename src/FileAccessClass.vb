''' <summary>
''' Asks the user for a file or a folder. Each function returns the chosen path, or "Cancel" when
''' the dialog is cancelled.
''' </summary>
Public Class FileAccessClass
    Public Enum FileJob
        Open
        Directory
    End Enum

    ''' <summary>Job Open: an open-file dialog with this title, filter and starting folder.</summary>
    Public Shared Function FileString(ByVal Job As FileJob, ByVal Title As String, ByVal Filter As String, ByVal StartPath As String) As String
        Using dlg As New OpenFileDialog
            dlg.Title = Title
            dlg.Filter = Filter
            dlg.InitialDirectory = StartPath
            If dlg.ShowDialog() <> DialogResult.OK Then Return "Cancel"
            Return dlg.FileName
        End Using
    End Function

    ''' <summary>Job Directory: a folder dialog with this description and selected folder.</summary>
    Public Shared Function FileString(ByVal Job As FileJob, ByVal Title As String, ByVal StartPath As String) As String
        Using dlg As New FolderBrowserDialog
            dlg.Description = Title
            dlg.SelectedPath = StartPath
            If dlg.ShowDialog() <> DialogResult.OK Then Return "Cancel"
            Return dlg.SelectedPath
        End Using
    End Function
End Class
