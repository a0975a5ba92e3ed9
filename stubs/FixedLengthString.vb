' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString, which CostantiCheck
' uses for lpBuffer: the VB6 compatibility library is not to be had on these machines. It holds
' a buffer of a fixed number of characters, as the original does.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6
    Public Class FixedLengthString
        Private ReadOnly Buffer As String

        Public Sub New(ByVal MaxChars As Integer)
            Buffer = New String(ChrW(0), MaxChars)
        End Sub
    End Class
End Namespace
