' Stand-in for AjaxControlToolkit's ModalPopupExtender, which NuGet does not serve. It works on the
' server only: Show() and Hide() show and hide the control named by PopupControlID (display:none),
' that state is kept in view state across postbacks, and a postback from CancelControlID hides it.
Public Class ModalPopupExtender
    Inherits Control

    Public Property TargetControlID As String
    Public Property PopupControlID As String
    Public Property CancelControlID As String

    Private Property Shown As Boolean
        Get
            Return CBool(If(ViewState("Shown"), False))
        End Get
        Set(value As Boolean)
            ViewState("Shown") = value
        End Set
    End Property

    Public Sub Show()
        Shown = True
    End Sub

    Public Sub Hide()
        Shown = False
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        If Page.Request.Form(NamingContainer.FindControl(CancelControlID).UniqueID) IsNot Nothing Then Hide()
    End Sub

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        Dim Popup As WebControls.WebControl = CType(NamingContainer.FindControl(PopupControlID), WebControls.WebControl)
        If Shown Then Popup.Style.Remove("display") Else Popup.Style("display") = "none"
    End Sub
End Class
