' Stands in for Microsoft.VisualBasic.Compatibility.VB6.Support (the VB6 compatibility library):
' the members the program and VeldaNix call, handing on to the VB runtime.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Module Support
        ' VB6 Format: in a date style "m"/"mm" not after an hour means the month, as "M"/"MM" does in .NET.
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is Date Then Style = System.Text.RegularExpressions.Regex.Replace(Style, "(?<![hH]\W?)m+", Function(m) m.Value.ToUpper())
            Return Strings.Format(Expression, Style)
        End Function

        Public Function CopyArray(ByVal Src As Array) As Array
            If Src Is Nothing Then Return Nothing
            Return CType(Src.Clone(), Array)
        End Function
    End Module
End Namespace
