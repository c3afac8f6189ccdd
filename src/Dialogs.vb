''' <summary>
''' Wraps the Windows Forms open, save and folder dialogs in shared functions. Each function
''' configures a fresh dialog from its optional arguments, shows it modally, and returns the chosen
''' path or paths. Every function returns Nothing when the user closes the dialog with anything
''' other than OK, so callers must test for Nothing before using the result. No dialog state is kept
''' between calls.
''' </summary>
Public NotInheritable Class Dialogs

    Public Shared Function OpenDialog(Optional ByVal Title As String = "", Optional ByVal Filter As String = "All Files (*.*)|*.*", Optional ByVal InitialDirectory As String = "") As String
        Dim OF_Dialog As New OpenFileDialog
        OF_Dialog.Title = Title
        OF_Dialog.Filter = Filter
        OF_Dialog.Multiselect = False
        OF_Dialog.InitialDirectory = InitialDirectory
        ' Multiselect is off, so FileName holds the single chosen path.
        If OF_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then Return OF_Dialog.FileName
        Return Nothing
    End Function
    Public Shared Function OpenMultiDialog(Optional ByVal Title As String = "", Optional ByVal Filter As String = "All Files (*.*)|*.*", Optional ByVal InitialDirectory As String = "") As String()
        Dim OF_Dialog As New OpenFileDialog
        OF_Dialog.Title = Title
        OF_Dialog.Filter = Filter
        OF_Dialog.Multiselect = True
        OF_Dialog.InitialDirectory = InitialDirectory
        ' FileNames holds every selected path in one array, so a single pick gives an array with
        ' one element.
        If OF_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then Return OF_Dialog.FileNames
        Return Nothing
    End Function
    Public Shared Function SaveDialog(Optional ByVal Title As String = "", Optional ByVal Filter As String = "", Optional ByVal InitialDirectory As String = "", Optional ByVal ShowOverwritePrompt As Boolean = True, Optional ByVal AutoAddExtention As String = Nothing) As String
        Dim SF_Dialog As New SaveFileDialog
        SF_Dialog.Title = Title
        SF_Dialog.Filter = Filter
        SF_Dialog.InitialDirectory = InitialDirectory
        SF_Dialog.OverwritePrompt = ShowOverwritePrompt
        ' Comparing with <> Nothing treats an empty string the same as Nothing, so AddExtension is
        ' left untouched for both. DefaultExt is still assigned in either case.
        If AutoAddExtention <> Nothing Then SF_Dialog.AddExtension = True
        SF_Dialog.DefaultExt = AutoAddExtention
        If SF_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then Return SF_Dialog.FileName
        Return Nothing
    End Function
    ''' <summary>
    ''' No return type is declared, so the result is typed as Object. It holds either the selected
    ''' path as a String or Nothing.
    ''' </summary>
    Public Shared Function BrowseDialog(Optional ByVal Description As String = "", Optional ByVal ShowNewFolderButton As Boolean = True, Optional ByVal RootFolder As Environment.SpecialFolder = Environment.SpecialFolder.Desktop)
        Dim BF_Dialog As New FolderBrowserDialog
        BF_Dialog.Description = Description
        BF_Dialog.ShowNewFolderButton = ShowNewFolderButton
        ' RootFolder limits browsing to that special folder and the folders beneath it, and
        ' Desktop is the default here.
        BF_Dialog.RootFolder = RootFolder
        If BF_Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then Return BF_Dialog.SelectedPath
        Return Nothing
    End Function

End Class
