' The plain operations that the assembly loader calls through these holders.
Imports Final_Fantasy_XIII_2
Namespace Global.Singletons

''' <summary>
''' Gives only the simple name from the assembly's full identity, dropping version, culture and
''' public key.
''' </summary>
Friend NotInheritable Class ProtectedHandle094
    Public Shared Function Run(ByVal asm As Reflection.Assembly) As String
        Return asm.GetName().Name
    End Function
End Class

''' <summary>
''' Appends ".dll" to the name, so "Foo" gives "Foo.dll".
''' </summary>
Friend NotInheritable Class SingletonHolder0692
    Public Shared Function Run(ByVal name As String) As String
        Return name & ".dll"
    End Function
End Class

''' <summary>
''' Lists the names of every resource embedded in the assembly's manifest.
''' </summary>
Friend NotInheritable Class SlotHolder047
    Public Shared Function Run(ByVal asm As Reflection.Assembly) As String()
        Return asm.GetManifestResourceNames()
    End Function
End Class

''' <summary>
''' Compares with the VB = operator, so case handling follows the project's Option Compare setting.
''' </summary>
Friend NotInheritable Class InstanceHolder072
    Public Shared Function Invoke(ByVal first As String, ByVal second As String) As Boolean
        Return first = second
    End Function
End Class

''' <summary>
''' Returns Nothing when the assembly holds no resource of that name.
''' </summary>
Friend NotInheritable Class InstanceHolder14
    Public Shared Function Run(ByVal asm As Reflection.Assembly, ByVal name As String) As IO.Stream
        Return asm.GetManifestResourceStream(name)
    End Function
End Class

Friend NotInheritable Class StreamToBytes
    Public Shared Function ReadAllBytes(ByVal stream As IO.Stream) As Byte()
        ' bytes starts as Nothing, and the method returns whatever Functions.StreamToBuffer leaves
        ' in it.
        Dim bytes As Byte() = Nothing
        Functions.StreamToBuffer(stream, bytes)
        Return bytes
    End Function
End Class

Friend NotInheritable Class InternalHandle026
    ''' <summary>
    ''' Loads the assembly from a raw image in memory, not from a file path.
    ''' </summary>
    Public Shared Function Invoke(ByVal bytes As Byte()) As Reflection.Assembly
        Return Reflection.Assembly.Load(bytes)
    End Function
End Class

Friend NotInheritable Class SingletonHolder0062
    Public Shared Function Invoke() As AppDomain
        Return AppDomain.CurrentDomain
    End Function
End Class

Friend NotInheritable Class SingletonHolder017
    ''' <summary>
    ''' Adding the same handler twice makes it run twice for each failed assembly lookup.
    ''' </summary>
    Public Shared Sub Run(ByVal domain As AppDomain, ByVal handler As ResolveEventHandler)
        AddHandler domain.AssemblyResolve, handler
    End Sub
End Class

Friend NotInheritable Class InstanceHolder057
    ''' <summary>
    ''' Name is the full display name of the requested assembly, including version and culture.
    ''' </summary>
    Public Shared Function Run(ByVal args As ResolveEventArgs) As String
        Return args.Name
    End Function
End Class

End Namespace
