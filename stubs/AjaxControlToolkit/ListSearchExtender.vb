' Stand-in for AjaxControlToolkit's ListSearchExtender, which NuGet does not serve. The real one
' acts only in the browser; this one keeps TargetControlID and renders nothing.
Public Class ListSearchExtender
    Inherits Control

    Public Property TargetControlID As String
End Class
