' Loads a colon-separated text file into a list of code/name pairs and looks pairs up by name or
' by code. The constructor checks the file first, then LoadItems reads every line, builds one
' Items per line, and runs ClearITem over the filled list. Each lookup scans the one shared list
' in file order and returns the first match. Dispose disposes every item and then drops the list,
' after which Count is 0 and Monsters throws.
Imports Singletons
Public NotInheritable Class ItemHandler : Implements IDisposable

    ''' <summary>
    ''' Shared by every member. It is set in the constructor and set to Nothing only by Dispose, so
    ''' members check it for Nothing before use.
    ''' </summary>
    Private Class_C_NewList As List(Of Items)

    Public Sub New(ByVal TxtLocation As String)
        ' A file is rejected when it is missing, zero bytes long, or cannot be opened for reading.
        If Not IsUsableFile(TxtLocation) Then Throw New Exception(StringTable.GetString(10171))
        Class_C_NewList = New List(Of Items)()
        LoadItems(TxtLocation)
    End Sub

    Public Shared Function ReadItems(ByVal TxtLocation As String) As ItemHandler
        Return New ItemHandler(TxtLocation)
    End Function

    Private Sub LoadItems(ByRef e As String)

        ' FileShare.ReadWrite lets the file be read while another process holds it open for
        ' writing. All lines are buffered before any is parsed, so the reader is already closed
        ' when a bad line throws.
        Dim k As New IO.StreamReader(New IO.FileStream(e, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
        Dim l As List(Of String) = New List(Of String)()
        While (k.Peek() <> -&H1)
            l.Add(k.ReadLine())
        End While
        k.Close()
        k.Dispose()
        For i As Integer = 0 To l.Count - 1
            ' Each line must split into exactly two parts, with the code before the colon and the
            ' name after. For example "A1:Sword" gives name Sword with code A1. An empty line or
            ' one with a second colon throws InvalidOperationException and stops loading, and
            ' "A1:" throws from the Items constructor.
            Dim m As String() = l.Item(i).Split(New Char() {":"c})
            If m Is Nothing OrElse m.Length <> 2 Then Throw New InvalidOperationException()
            Class_C_NewList.Add(New Items(m(1), m(0)))
        Next
        l.Clear()
        ClearITem()

    End Sub

    ''' <summary>
    ''' Returns a new array on each call, so changing the array leaves the list alone. After Dispose
    ''' it throws instead of returning an empty array.
    ''' </summary>
    Public ReadOnly Property Monsters() As ItemHandler.Items()
        Get
            If Class_C_NewList Is Nothing Then Throw New NullReferenceException()
            Return Class_C_NewList.ToArray()
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            If Class_C_NewList Is Nothing Then Return 0
            Return Class_C_NewList.Count
        End Get
    End Property

    Public Function GetByHex(ByRef Acsii As String) As ItemHandler.Items
        ' Unlike GetByName, an empty list or a text failing FString throws ArgumentNullException
        ' rather than returning Nothing.
        If Class_C_NewList Is Nothing OrElse Class_C_NewList.Count = 0 OrElse Not FString(Acsii) Then Throw New ArgumentNullException()
        For i As Integer = 0 To Class_C_NewList.Count - 1
            If Class_C_NewList.Item(i).Hex Is Nothing Then Continue For
            ' Both sides are lowercased and lose the same two table strings before a
            ' case-sensitive compare, so the match in effect ignores case and those strings. Items
            ' with no code are skipped.
            If String.Compare(Class_C_NewList.Item(i).Hex.Replace(StringTable.GetString(7320), "").Replace(StringTable.GetString(9511), "").ToLower(), Acsii.Replace(StringTable.GetString(7320), "").Replace(StringTable.GetString(9511), "").ToLower(), False) = 0 Then Return Class_C_NewList.Item(i)
        Next
        Return Nothing
    End Function

    Public Function GetByName(ByRef Name As String) As ItemHandler.Items
        If Class_C_NewList Is Nothing OrElse Class_C_NewList.Count = 0 OrElse Not FString(Name) Then Return Nothing
        For Each Monsterz As Items In Class_C_NewList
            ' Uses the same normalisation as GetByHex, applied to the name. When names repeat, the
            ' first one in file order wins.
            If String.Compare(Monsterz.Name.Replace(StringTable.GetString(7320), "").Replace(StringTable.GetString(9511), "").ToLower(), Name.Replace(StringTable.GetString(7320), "").Replace(StringTable.GetString(9511), "").ToLower(), False) = 0 Then Return Monsterz
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The item whose name or, failing that, whose code matches the text; Nothing when neither does.
    ''' </summary>
    Public Function GetItem(ByVal Text As String) As ItemHandler.Items
        ' Name is tried first, so a text that is one item's name and another item's code returns
        ' the named item. On an empty list, GetByHex still throws here.
        Dim byName As Items = GetByName(Text)
        If byName IsNot Nothing Then Return byName
        Return GetByHex(Text)
    End Function

    ''' <summary>
    ''' The name of the item whose code matches the text, or the text itself when no code does.
    ''' </summary>
    Public Function ReplaceHexigit(ByVal Text As String) As String
        Dim byCode As Items = GetByHex(Text)
        ' Only a lookup miss returns the text unchanged. An empty list or a text failing FString
        ' throws from GetByHex.
        If byCode Is Nothing Then Return Text
        Return byCode.Name
    End Function

    Private Sub ClearITem()
        If Not (Class_C_NewList Is Nothing) Then
            If Class_C_NewList.Count = 0 Then Return
            Dim o As New Items()
            While (Class_C_NewList.Contains(o))
                Class_C_NewList.Remove(o)
            End While
        End If
    End Sub

    Public Sub Clear()
        ' Items already handed out through Monsters or the lookups are disposed too. After Dispose
        ' the list is Nothing and there is nothing left to clear.
        If Class_C_NewList Is Nothing Then Return
        For Each Mob As Items In Class_C_NewList
            Mob.Dispose()
        Next
        Class_C_NewList.Clear()
    End Sub

    Private Function IsUsableFile(ByRef txt As String) As Boolean
        ' FileLen gives the length in bytes, so a zero-byte file is refused before any open is
        ' tried. The trial open uses the same sharing mode as LoadItems, so the check matches the
        ' real read.
        If Not System.IO.File.Exists(txt) OrElse FileLen(txt) = 0 Then Return False
        Try
            Call New System.IO.FileStream(txt, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite).Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clear must run before the list is dropped, since it needs the list to reach and dispose
        ' each item.
        Clear()
        Class_C_NewList = Nothing
        GC.SuppressFinalize(Me)
        GC.Collect(GC.GetGeneration(Me), GCCollectionMode.Default)
    End Sub

    Public NotInheritable Class Items : Implements IDisposable

        ''' <summary>
        ''' Declared as Object, but only strings are assigned here, and the String properties return
        ''' them through implicit conversion.
        ''' </summary>
        Private Class_P_Name As Object
        Private Class_P_Acsii As Object

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The name must pass FString and be non-empty, while the code is checked only by FString.
        ''' </summary>
        Public Sub New(ByVal Name As String, ByVal Acsii As String)
            If Not FString(Name) OrElse String.IsNullOrEmpty(Name) OrElse Not FString(Acsii) Then Throw New Exception(StringTable.GetString(10262))
            Class_P_Name = Name
            Class_P_Acsii = Acsii
        End Sub

        Public Property Name() As String
            Get
                Return Class_P_Name
            End Get
            Set(ByVal value As String)
                ' Null, empty or FString-failing values are ignored and the old name stays, so the
                ' setter cannot clear it.
                If String.IsNullOrEmpty(value) Then Exit Property
                If Not FString(value) Then Exit Property
                Class_P_Name = value
            End Set
        End Property

        Public Property Hex() As String
            Get
                Return Class_P_Acsii
            End Get
            Set(ByVal value As String)
                ' Uses the same guard as Name, so a rejected value leaves the old code in place.
                If String.IsNullOrEmpty(value) Then Exit Property
                If Not FString(value) Then Exit Property
                Class_P_Acsii = value
            End Set
        End Property

        ''' <summary>
        ''' The item's code, under the names its callers use.
        ''' </summary>
        Public ReadOnly Property ID() As String
            Get
                Return Hex
            End Get
        End Property

        Public ReadOnly Property Text() As String
            Get
                Return Hex
            End Get
        End Property

        Public ReadOnly Property inffile() As String
            Get
                Return Hex
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function

        Public ReadOnly Property AcsiiBytes() As Byte()
            Get
                ' Returns Nothing rather than an empty array when the code is empty or the item
                ' was disposed, since CStr of Nothing is empty. Otherwise Utils.HexToBytes
                ' converts the code text.
                If String.IsNullOrEmpty(CStr(Class_P_Acsii)) Then Return Nothing
                Return Utils.HexToBytes(CStr(Class_P_Acsii))
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After this, Name, Hex and AcsiiBytes return Nothing. The item stays in any list or
            ' array that holds it.
            Class_P_Name = Nothing
            Class_P_Acsii = Nothing
            GC.SuppressFinalize(Me)
            GC.Collect(GC.GetGeneration(Me), GCCollectionMode.Default)
        End Sub

    End Class

End Class
