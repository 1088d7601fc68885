' Stand-in for the members of System.Diagnostics.Process that FormPrincipal calls. Under Mono,
' Start with the shell's "open" verb fails here ("Access denied") for a document: this hands the
' document to the desktop's opener, xdg-open. It is compiled into the program, so that it takes
' precedence over Mono's own type of the same name.
Namespace Global.System.Diagnostics

    Public Class Process
        Public Property StartInfo As ProcessStartInfo

        Public Function Start() As Boolean
            Shell("xdg-open """ & StartInfo.FileName & """", AppWinStyle.NormalFocus)
            Return True
        End Function
    End Class

End Namespace
