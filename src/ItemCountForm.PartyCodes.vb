' Translates a switch name picked in a combo box into a short code string, and draws a
' non-negative random Int32 from cryptographic bytes.
Imports System.Security.Cryptography
Imports CLKsFATXLib

Partial Public Class ItemCountForm
    Inherits Form

    ''' <summary>
    ''' Matches the selected text exactly; any other selection, including none, falls back to
    ''' NO_ANIMATION, the same code Hide Effects gives.
    ''' </summary>
    Private Function GetPartyCode(ByVal e As ComboBox)
        Select Case e.SelectedItem
            Case "Combat Action Mode (Switch)"
                Return "COMBAT_MODE"
            Case "Services Menu (Switch)"
                Return "SERVICES_MENU"
            Case "Allez Survive (Switch)"
                Return "SURVIVE_SWITCH"
            Case "Explorer (Switch)"
                Return "MANA_D"
            Case "Automatic indicator (Switch)"
                Return "LIGHT_ON"
            Case "Arcana Catastrophe (Switch)"
                Return "Amata_Option"
            Case "Time Capsule (Switch)"
                Return "SAVE_LIMIT"
            Case "Bestiary Graph (Switch)"
                Return "DRAW_ANIMATION"
            Case "Hide Effects (Switch)"
                Return "NO_ANIMATION"
            Case Else
                Return "NO_ANIMATION"
        End Select
    End Function
    Public Function GetStrongSeed() As Integer
        With New RNGCryptoServiceProvider
            Dim rno As UInteger
            Dim bytes(03) As Byte
            .GetBytes(bytes) : rno = BitConverter.ToUInt32(bytes, 0) 'Random rno
            ' Redraws until the unsigned value is below Int32.MaxValue, so a draw of 3000000000 is
            ' discarded and results stay within 0 to 2147483646.
            While rno >= Int32.MaxValue OrElse rno <= Int32.MinValue
                .GetBytes(bytes) : rno = BitConverter.ToUInt32(bytes, 0) 'Random rno
            End While
            ' CInt cannot overflow here because the loop already bounded the value.
            bytes = Nothing : Return CInt(rno)
        End With
    End Function


End Class
