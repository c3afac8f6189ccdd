Partial NotInheritable Class Main
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Public save As String = Nothing
    Public Temp As String = My.Application.Info.DirectoryPath()
    Public driveon As Boolean = False
    Public FTPLoaded As Boolean = False
    Public TitleId As String = "1370"
    Public Sub New()
        InitializeComponent()

    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
  
End Class
