' Stand-in for AjaxControlToolkit's FilteredTextBoxExtender, which NuGet does not serve. The real
' one acts only in the browser; this one keeps TargetControlID and renders nothing.
Public Class FilteredTextBoxExtender
    Inherits Control

    Public Property TargetControlID As String
End Class
