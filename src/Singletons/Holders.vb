' The plain operations that the editor and the assembly loader call through these holders.
Imports Final_Fantasy_XIII_2
Namespace Global.Singletons

Friend NotInheritable Class SingletonHolder0422
    Public Shared Sub Invoke(ByVal box As NumericUpDown, ByVal value As Decimal)
        box.Value = value
    End Sub
End Class

Friend NotInheritable Class SingletonHolder048
    Public Shared Function Invoke(ByVal box As NumericUpDown) As Decimal
        Return box.Maximum
    End Function
End Class

Friend NotInheritable Class InstanceHolder146
    Public Shared Sub Invoke(ByVal box As ComboBox, ByVal index As Integer)
        box.SelectedIndex = index
    End Sub
End Class

Friend NotInheritable Class ProtectedHandle024
    Public Shared Sub Invoke(ByVal box As PictureBox, ByVal image As Image)
        box.Image = image
    End Sub
End Class

Friend NotInheritable Class StaticHolder057
    Public Shared Function Invoke(ByVal box As ComboBox) As Object
        Return box.SelectedItem
    End Function
End Class

Friend NotInheritable Class SingletonHolder018
    Public Shared Function Apply(ByVal value As Object) As String
        Return CStr(value)
    End Function
End Class

Friend NotInheritable Class StaticHolder067
    Public Shared Sub Invoke(ByVal item As ListViewItem, ByVal color As Color)
        item.BackColor = color
    End Sub
End Class

Friend NotInheritable Class DefaultHolder48
    Public Shared Function InvokeStatic() As Color
        Return Color.LightGreen
    End Function
End Class

Friend NotInheritable Class SlotHolder087
    Public Shared Function InvokeStatic(ByVal current As Long, ByVal total As Long, ByVal decimals As Byte) As String
        Return ProgressText(current, total, decimals)
    End Function
End Class

Friend NotInheritable Class InternalHandle035
    Public Shared Function InvokeStatic(ByVal text As String) As String
        Return RTrim(text)
    End Function
End Class

Friend NotInheritable Class InstanceHolder136
    Public Shared Function InvokeStatic(ByVal text As String) As String
        Return LTrim(text)
    End Function
End Class

Friend NotInheritable Class SingletonHolder093
    Public Shared Function Execute() As String
        Return Application.StartupPath
    End Function
End Class

Friend NotInheritable Class InternalHolder026
    Public Shared Function Execute(ByVal first As String, ByVal second As String) As String
        Return first & second
    End Function
End Class

Friend NotInheritable Class SingletonHolder072
    Public Shared Function Execute(ByVal path As String) As ItemHandler
        Return New ItemHandler(path)
    End Function
End Class

Friend NotInheritable Class ProtectedHandle011
    Public Shared Function Invoke(ByVal list As ListView) As ListView.ListViewItemCollection
        Return list.Items
    End Function
End Class

Friend NotInheritable Class StaticHolder119
    Public Shared Function Invoke(ByVal item As ListViewItem) As String
        Return item.Text
    End Function
End Class

Friend NotInheritable Class InstanceHolder015
    Public Shared Function Invoke(ByVal handler As ItemHandler, ByVal text As String) As ItemHandler.Items
        Return handler.GetItem(text)
    End Function
End Class

Friend NotInheritable Class InstanceHolder078
    Public Shared Sub Invoke(ByVal item As ListViewItem, ByVal text As String)
        item.Text = text
    End Sub
End Class

Friend NotInheritable Class SlotHolder066
    Public Shared Function Invoke(ByVal item As ItemHandler.Items) As String
        Return item.Hex
    End Function
End Class

Friend NotInheritable Class InstanceHolder16
    Public Shared Function Invoke(ByVal text As String) As String
        Return Trim(text)
    End Function
End Class

Friend NotInheritable Class ProtectedHandle037
    Public Shared Function Invoke(ByVal text As String, ByVal prefix As String) As Boolean
        Return text.StartsWith(prefix)
    End Function
End Class

Friend NotInheritable Class ProtectedHolder015
    Public Shared Function Invoke(ByVal list As ListView) As ListView.SelectedListViewItemCollection
        Return list.SelectedItems
    End Function
End Class

Friend NotInheritable Class InstanceHolder19
    Public Shared Function Invoke(ByVal items As ListView.SelectedListViewItemCollection, ByVal index As Integer) As ListViewItem
        Return items(index)
    End Function
End Class

Friend NotInheritable Class ProtectedHandle018
    Public Shared Sub Invoke(ByVal box As ComboBox, ByVal text As String)
        box.Text = text
    End Sub
End Class

Friend NotInheritable Class ProtectedHandle094
    Public Shared Function Run(ByVal asm As Reflection.Assembly) As String
        Return asm.GetName().Name
    End Function
End Class

Friend NotInheritable Class SingletonHolder0692
    Public Shared Function Run(ByVal name As String) As String
        Return name & ".dll"
    End Function
End Class

Friend NotInheritable Class SlotHolder047
    Public Shared Function Run(ByVal asm As Reflection.Assembly) As String()
        Return asm.GetManifestResourceNames()
    End Function
End Class

Friend NotInheritable Class InstanceHolder072
    Public Shared Function Invoke(ByVal first As String, ByVal second As String) As Boolean
        Return first = second
    End Function
End Class

Friend NotInheritable Class InstanceHolder14
    Public Shared Function Run(ByVal asm As Reflection.Assembly, ByVal name As String) As IO.Stream
        Return asm.GetManifestResourceStream(name)
    End Function
End Class

Friend NotInheritable Class StreamToBytes
    Public Shared Function ReadAllBytes(ByVal stream As IO.Stream) As Byte()
        Dim bytes As Byte() = Nothing
        Functions.StreamToBuffer(stream, bytes)
        Return bytes
    End Function
End Class

Friend NotInheritable Class InternalHandle026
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
    Public Shared Sub Run(ByVal domain As AppDomain, ByVal handler As ResolveEventHandler)
        AddHandler domain.AssemblyResolve, handler
    End Sub
End Class

Friend NotInheritable Class InstanceHolder057
    Public Shared Function Run(ByVal args As ResolveEventArgs) As String
        Return args.Name
    End Function
End Class

End Namespace
