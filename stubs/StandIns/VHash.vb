' Stand-in for the maker's VT_LIB library (the installed-licence check). It is not the maker's code:
' vsha1 answers 0, "not licensed", always. Only a test's own call (Friend, reached through
' InternalsVisibleTo) may switch it to licensed; nothing in the program, no setting and no start
' option does.
Imports System.Runtime.CompilerServices

<Assembly: InternalsVisibleTo("VoiceRepMeeting.Tests")>

Namespace VT_LIB

    Public Class VHash

        Friend Shared Licensed As Integer = 0

        Public Function vsha1() As Integer
            Return Licensed
        End Function

    End Class

End Namespace
