' Stand-in for Microsoft.VisualBasic.Compatibility.VB6, the VB6 compatibility library: Format as VB6
' did, handed on to Microsoft.VisualBasic's Strings.Format.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

  Public Module Support
    Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
      ' In a VB6 date style without hours m is the month; .NET would read it as minutes.
      If TypeOf Expression Is Date AndAlso InStr(Style, "h", CompareMethod.Text) = 0 Then Style = Replace(Style, "m", "M")
      Return Strings.Format(Expression, Style)
    End Function
  End Module
End Namespace
