''' <summary>
''' Declares a class with no members, so it carries no behaviour.
''' </summary>
Public Class ClsSql
End Class
