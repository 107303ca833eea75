' Stand-in for the SkinSharp skin library (SkinH_Net), a Windows-only renderer that no registry
' serves. It has only the members the program calls, and Attach leaves the windows as they are.
Namespace Global.SkinSharp
    Public Class SkinH_Net
        Public Function Attach() As Integer
            Return 0
        End Function
    End Class
End Namespace
