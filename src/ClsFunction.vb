Public Class ClsFunction
    ''' <summary>
    ''' Fills Cbo from Dt. With AddFirstItem, a leading item of value -1 comes first, the id that
    ''' stands for every department.
    ''' </summary>
    Public Sub AddDataTableIntoCbo(ByVal Dt As DataTable, ByVal Cbo As DropDownList, ByVal TextField As String, ByVal ValueField As String, Optional ByVal FirstText As String = "ทั้งหมด", Optional ByVal AddFirstItem As Boolean = True)
        Cbo.Items.Clear()
        If AddFirstItem Then Cbo.Items.Add(New ListItem(FirstText, "-1"))
        For Each Row As DataRow In Dt.Rows
            Cbo.Items.Add(New ListItem(Row(TextField).ToString, Row(ValueField).ToString))
        Next
    End Sub
End Class
