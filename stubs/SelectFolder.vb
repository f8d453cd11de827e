' Stand-in for the maker's own folder dialog library (JALVAVIO_Soft.Directory), which can't be had:
' only the members frmMain calls, handing the work on to Windows Forms' FolderBrowserDialog.
Namespace Global.JALVAVIO_Soft.Directory
    Public Class SelectFolder
        Public Title As String = String.Empty
        Public Owner As IWin32Window
        ''' <summary>The start folder going in, the chosen folder coming back.</summary>
        Public FolderName As String = String.Empty

        Public Function ShowSelectFolder() As DialogResult
            Using oDialog As New FolderBrowserDialog
                oDialog.Description = Title
                oDialog.SelectedPath = FolderName
                ShowSelectFolder = oDialog.ShowDialog(Owner)
                If ShowSelectFolder = DialogResult.OK Then FolderName = oDialog.SelectedPath
            End Using
        End Function
    End Class
End Namespace
