' Stand-in for IsNumeric of the .NET Framework's Visual Basic runtime, which this machine lacks:
' Mono's own takes an empty text for a number, and the conversion that follows then fails (the data
' view keeps "" in its page tags and its filter). Built into the UI, whose code finds it before
' Microsoft.VisualBasic.Information.IsNumeric; everything else goes to that one.
Friend Module VbIsNumeric

    Friend Function IsNumeric(ByVal Expression As Object) As Boolean
        If TypeOf Expression Is String AndAlso CStr(Expression).Trim() = "" Then Return False
        Return Microsoft.VisualBasic.Information.IsNumeric(Expression)
    End Function

End Module
