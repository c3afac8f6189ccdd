' Supplies an assembly stored as a resource of the executing assembly to assembly resolution. The
' shared constructor runs once, before RegisterAssemblyResolver first executes, and keeps the
' loaded assembly in embeddedAssembly. OnAssemblyResolve only ever returns that cached assembly or
' Nothing.
Imports Final_Fantasy_XIII_2
Namespace Global.Singletons
Friend NotInheritable Class EmbeddedAssemblyLoader
    Private Shared ReadOnly embeddedAssembly As Reflection.Assembly
    Shared Sub New()
        If embeddedAssembly Is Nothing Then
            Dim executingAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
            Dim resourceName As String = SingletonHolder0692.Run(ProtectedHandle094.Run(executingAssembly))
            ' Entries are compared with resourceName, and the first match is read into bytes and
            ' loaded.
            For Each s In SlotHolder047.Run(executingAssembly)
                If InstanceHolder072.Invoke(resourceName, s) Then
                    Dim resourceStream As IO.Stream = InstanceHolder14.Run(executingAssembly, resourceName)
                    Dim bytes As Byte() = StreamToBytes.ReadAllBytes(resourceStream)
                    embeddedAssembly = InternalHandle026.Invoke(bytes)
                    ' Later entries are ignored; with no match, embeddedAssembly stays Nothing.
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Sub New()

    End Sub

    Friend Shared Sub RegisterAssemblyResolver()
        SingletonHolder017.Run(SingletonHolder0062.Invoke(), New ResolveEventHandler(AddressOf OnAssemblyResolve))
    End Sub

    Private Shared Function OnAssemblyResolve(sender As Object, args As ResolveEventArgs) As Reflection.Assembly
        If embeddedAssembly IsNot Nothing Then
            ' The cached assembly is returned only when one of its entries matches the requested
            ' name.
            For Each s In SlotHolder047.Run(embeddedAssembly)
                If InstanceHolder072.Invoke(s, InstanceHolder057.Run(args)) Then
                    Return embeddedAssembly
                End If
            Next
            ' Nothing reports no match for the name in args.
            Return Nothing
        End If
        Return embeddedAssembly
    End Function
End Class
End Namespace
