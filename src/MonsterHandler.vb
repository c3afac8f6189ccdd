' Loads a text list of monsters, one per line in the form name=hex:txt1:hex1:txt2:header, into
' Monster records, then looks them up by hex code, by name, or by a raw entry-code string read
' from a save. The constructor first checks that the file opens. Load_TextFile then reads every
' line, splits it and builds a Monster, whose constructor validates the name and hex.
' Empty_Properties prunes entries afterwards. Clear and Dispose release the records; after
' Dispose, Monsters throws and Count returns 0. MonsterInfo carries one save slot's values and is
' separate from the list.
Imports System.IO
Public NotInheritable Class MonsterHandler ' Handles monsters
    Implements IDisposable
    Private _list As List(Of Monster)
    Sub New(ByVal TxtLocation As String)
        ' The check also opens the file for reading, as Load_TextFile does.
        If Not File_Exists(TxtLocation) Then Throw New Exception("Could not find ff13 monster list") ' could not find monster list
        ' The list must exist before Load_TextFile, because that method adds to it directly.
        _list = New List(Of Monster)
        Load_TextFile(TxtLocation)
    End Sub
    Public Shared Function ReadMonsters(ByVal TxtLocation As String) As MonsterHandler
        Return New MonsterHandler(TxtLocation)
    End Function
    Private Sub Load_TextFile(ByRef e As String)
        ' All lines are read into memory and the reader is closed before any parsing, so a bad
        ' line throws after the file is already released.
        Dim sRead As StreamReader = New StreamReader(New FileStream(e, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        Dim slist As List(Of String) = New List(Of String)
        While sRead.Peek <> -1
            slist.Add(sRead.ReadLine())
        End While
        sRead.Close()
        sRead.Dispose()
        For i As Integer = 0 To slist.Count - 1 Step 1
            Dim ln As String = slist.Item(i)
            Dim arrj(0) As Char
            arrj(0) = "="
            Dim a_line() As String = ln.Split(arrj)
            ' Each line needs exactly one "=". An empty line or one with a second "=" throws and
            ' aborts the whole load, so the constructor never returns a partial handler.
            If a_line Is Nothing OrElse a_line.Length <> 2 Then Throw New Exception()

            Dim n As String = a_line(1)
            Dim arrj1(0) As Char
            arrj1(0) = ":"
            ' The right side needs at least five ":" parts or ElementAt throws; extra parts are
            ' ignored. For example "Foo=0A:abc:1F:def:2B" gives Name Foo, Hex 0A, txt1 abc, hex1
            ' 1F, txt2 def, header 2B.
            Dim mini As String() = n.Split(arrj1) ' [0] = Hex  [1] = txt1  [2] = hex1  [3] = txt2  [4] = header
            _list.Add(New Monster(a_line.ElementAt(0), mini.ElementAt(0), mini.ElementAt(1), mini.ElementAt(2), mini.ElementAt(3), mini.ElementAt(4)))
        Next i
        slist.Clear()
        ' Removes every list entry equal to a fresh parameterless Monster, calling Remove once per
        ' pass until Contains finds none.
        Empty_Properties()
    End Sub
    Public ReadOnly Property Monsters() As Monster()
        Get
            If _list Is Nothing Then Throw New Exception()
            ' ToArray returns a new array, so reordering it leaves the list alone, but the Monster
            ' objects are shared.
            Return _list.ToArray
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            If _list Is Nothing Then Return 0
            Return _list.Count
        End Get
    End Property
    Public Function GetByHex(ByRef Hex As String) As Monster ' Get by hex
        ' Unlike GetByName, this throws rather than returning Nothing when the list is empty or
        ' missing, or when the input fails IsHex.
        If _list Is Nothing OrElse _list.Count = 0 OrElse Not IsHex(Hex) Then Throw New Exception()
        For i As Integer = 0 To _list.Count - 1 Step 1
            Dim m As Monster = _list.Item(i)
            With m
                If m.Hex Is Nothing Then Continue For
                ' Both sides drop the %SEP1% and %SEP2% markers and are uppercased, so
                ' "0a%SEP1%ff" matches a stored "0AFF". The first match in file order wins.
                If m.Hex.Replace("%SEP1%", "").Replace("%SEP2%", "").ToUpper() = Hex.Replace("%SEP1%", "").Replace("%SEP2%", "").ToUpper() Then Return m
            End With
        Next i
        Return Nothing
    End Function
    Public Function GetByName(ByRef Name As String) As Monster ' Get by name
        If _list Is Nothing OrElse _list.Count = 0 OrElse Not FString(Name) Then Return Nothing
        For Each m As Monster In _list
            With m
                ' Same marker-stripping, case-insensitive comparison as GetByHex, applied to
                ' names.
                If m.Name.Replace("%SEP1%", "").Replace("%SEP2%", "").ToUpper() = Name.Replace("%SEP1%", "").Replace("%SEP2%", "").ToUpper() Then Return m
            End With
        Next m
        Return Nothing
    End Function

    ''' <summary>
    ''' The monster whose entry code, read from a save slot as text, matches raw; Nothing if none.
    ''' </summary>
    Public Function GetRawMonster(ByVal raw As String) As Monster
        If _list Is Nothing Then Return Nothing
        For Each m As Monster In _list
            ' The stored hex is turned into bytes and read as ASCII text, with NUL characters
            ' removed. Trailing zero bytes therefore do not block a match, but the comparison with
            ' raw is case-sensitive and exact otherwise.
            If m.HexBytes IsNot Nothing AndAlso System.Text.Encoding.ASCII.GetString(m.HexBytes).Replace(vbNullChar, "") = raw Then Return m
        Next m
        Return Nothing
    End Function
    Public Function FindEnemyBasedOnId(ByVal Name As String) As Monster
        ' Passes the argument straight to GetByName, so it matches on the name text with no
        ' separate id lookup.
        Return GetByName(Name)
    End Function

    Private Sub Empty_Properties() ' empty properties
        If _list Is Nothing Then Return
        If _list.Count = 0 Then Return
        Dim a As Monster = New Monster()
        Do While _list.Contains(a)
            Dim bool As Boolean = _list.Remove(a)
        Loop
    End Sub

    Public Sub Clear() ' Clear monster handler
        If _list Is Nothing Then Return
        ' Disposing each record first nulls its fields; the emptied list stays usable, though
        ' GetByHex then throws because the count is zero.
        For Each m As Monster In _list
            m.Dispose()
        Next m
        _list.Clear()
    End Sub
    Private Function File_Exists(ByRef e As String) As Boolean
        ' Returns False for a missing or empty path. Otherwise it also tries an actual open, so a
        ' file that exists but cannot be read is rejected here instead of inside Load_TextFile.
        If Not File.Exists(e) OrElse Len(e) = 0 Then Return False
        Try
            ' FileShare.ReadWrite lets the open succeed while another process has the file open
            ' for writing.
            Call New FileStream(e, FileMode.Open, FileAccess.Read, FileShare.ReadWrite).Close()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Clear()
        ' With the list set to Nothing, Monsters throws, Count returns 0, and GetByName and
        ' GetRawMonster return Nothing.
        Me._list = Nothing
        GC.SuppressFinalize(Me)
        GC.Collect(GC.GetGeneration(Me), GCCollectionMode.Default)
    End Sub
    Public NotInheritable Class Monster
        Implements IDisposable
        Private _Name As String
        Private _Hex As String
        Private _txt1 As String
        Private _hex1 As String
        Private _txt2 As String
        Private _header As String
        ''' <summary>
        ''' Leaves every field Nothing; Empty_Properties builds one of these as its comparison
        ''' value.
        ''' </summary>
        Public Sub New()

        End Sub
        Sub New(ByVal Name As String, ByVal Hex As String, ByVal txt1 As String, ByVal hex1Value As String, ByVal txt2 As String, ByVal header As String)
            ' Only Name and Hex are validated here. The other four values are stored unchecked, so
            ' loaded data can hold values that the property setters below would refuse.
            If Not FString(Name) OrElse String.IsNullOrEmpty(Name) OrElse Not IsHex(Hex) Then Throw New Exception("Hex is not a Hex value or name is null") ' Hex value is not a hex value   name is null
            _Name = Name : _Hex = Hex : _txt1 = txt1
            _hex1 = hex1Value : _txt2 = txt2 : _header = header
        End Sub
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                ' An invalid value is silently ignored and the old value kept; no exception
                ' reaches the caller.
                If String.IsNullOrEmpty(value) OrElse Not FString(value) Then Return
                _Name = value
            End Set
        End Property
        Public Property Text1() As String
            Get
                Return _txt1
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse Not FString(value) Then Return
                _txt1 = value
            End Set
        End Property
        Public Property header() As String
            Get
                Return _header
            End Get
            Set(ByVal value As String)
                ' The header and Hex1 setters demand IsHex, while Text1, Text2 and Name demand
                ' FString.
                If String.IsNullOrEmpty(value) OrElse Not IsHex(value) Then Return
                _header = value
            End Set
        End Property
        Public Property Hex1() As String
            Get
                Return _hex1
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse Not IsHex(value) Then Return
                _hex1 = value
            End Set
        End Property
        Public Property Text2() As String
            Get
                Return _txt2
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse Not FString(value) Then Return
                _txt2 = value
            End Set
        End Property
        Public Property Hex() As String
            Get
                Return _Hex
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse Not IsHex(value) Then Return
                _Hex = value
            End Set
        End Property
        ''' <summary>
        ''' The fields under the names the save writer uses: the slot's entry code, the record's
        ''' name, its base, skill and extra data.
        ''' </summary>
        Public ReadOnly Property EntryCode() As String
            Get
                ' These read through the public properties, so they reflect any later accepted
                ' Set.
                Return Hex
            End Get
        End Property
        Public ReadOnly Property InternalName() As String
            Get
                Return Text1
            End Get
        End Property
        Public ReadOnly Property BaseData() As String
            Get
                Return Hex1
            End Get
        End Property
        Public ReadOnly Property SkillData() As String
            Get
                Return Text2
            End Get
        End Property
        Public ReadOnly Property ExtraData() As String
            Get
                Return header
            End Get
        End Property
        Public ReadOnly Property Hex1Bytes() As Byte()
            Get
                ' Returns Nothing for a null or empty string; otherwise the conversion runs on
                ' every read.
                If String.IsNullOrEmpty(_hex1) Then Return Nothing
                Return Utils.HexToBytes(_hex1)
            End Get
        End Property
        Public ReadOnly Property HexBytes() As Byte()
            Get
                If String.IsNullOrEmpty(_Hex) Then Return Nothing
                Return Utils.HexToBytes(_Hex)
            End Get
        End Property
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Once Hex is Nothing, HexBytes returns Nothing and both GetByHex and GetRawMonster
            ' skip this entry.
            Me._Hex = Nothing
            Me._Name = Nothing
            Me._txt1 = Nothing
            Me._hex1 = Nothing
            Me._txt2 = Nothing
            GC.SuppressFinalize(Me)
            GC.Collect(GC.GetGeneration(Me), GCCollectionMode.Default)
        End Sub
    End Class
End Class

''' <summary>
''' One monster slot as read from a save: its list entry, where its slot and stats records sit, and
''' its stats.
''' </summary>
Public NotInheritable Class MonsterInfo
    Public Name As String
    Public Hex As String
    Public HexBytes As Byte()
    ''' <summary>
    ''' Both offsets are Long, so positions beyond the Integer range still fit.
    ''' </summary>
    Public DataOffset As Long
    Public StatsOffset As Long
    Public HP As Integer
    Public STR As Integer
    Public MAG As Integer
    Public ATB As Integer
End Class
