Imports Final_Fantasy_XIII_2
Namespace Global.Singletons

''' <summary>
''' With no AttributeUsage given, it can mark any target, once each.
''' </summary>
Public Class AssemblyInfoAttribute
    Inherits Attribute

    Public Sub New(str As String)
    End Sub
End Class

End Namespace
