Namespace POSMySQL.POSControl
    Public Class CDBUtil
        ''' <summary>
        ''' Opens a connection through the MariaDB ODBC driver, as the database user that start.sh creates.
        ''' </summary>
        Public Function EstablishConnection(ByVal Server As String, ByVal DbName As String) As OdbcConnection
            Dim Conn As New OdbcConnection("Driver={MariaDB Unicode};Server=" & Server & ";Database=" & DbName & ";User=cashout;Password=cashout;")
            Conn.Open()
            Return Conn
        End Function
    End Class
End Namespace
