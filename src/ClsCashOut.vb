''' <summary>
''' Cash-out departments and products. A deleted product stays in its table with Deleted = 1.
''' </summary>
Public Class ClsCashOut
    ''' <summary>
    ''' Active is 1, the value that Search_CashOutProductDept passes through CInt and compares with
    ''' ProductDeptStatus.
    ''' </summary>
    Public Enum StatusCash
        Active = 1
    End Enum

    Public Enum SearchBy
        Allow
    End Enum

    Public Enum Select_Dept_or_product
        Product
    End Enum

    ''' <summary>
    ''' Returns the departments with the given status, ordered by code, with an id and a code column
    ''' that a drop-down can use as value and text.
    ''' </summary>
    Public Function Search_CashOutProductDept(ByVal Conn As OdbcConnection, ByVal Status As StatusCash) As DataTable
        Return GetTable(Conn, "SELECT ProductDeptID, ProductDeptCode FROM cashoutproductdept WHERE ProductDeptStatus = ? ORDER BY ProductDeptCode", CInt(Status))
    End Function

    ''' <summary>
    ''' Products with their department's code: every department's when DeptID is -1. StrSelect is
    ''' added to the WHERE clause.
    ''' </summary>
    Public Function Search_CashOut_And_Dept(ByVal Conn As OdbcConnection, ByVal DeptID As Integer, ByVal StrSelect As String, ByVal Search As SearchBy) As DataTable
        ' DeptID fills both ? markers in order. With -1 the first test holds for every row, so all
        ' departments come back; with 2, only the rows of department 2 do.
        Dim Sql As String = "SELECT p.ProductID, p.ProductCode, p.ProductName, p.ProductDesp, p.ProductOrdering, d.ProductDeptCode" &
            " FROM cashoutproduct p INNER JOIN cashoutproductdept d ON d.ProductDeptID = p.ProductDeptID WHERE (? = -1 OR p.ProductDeptID = ?)"
        ' Only SearchBy.Allow adds this filter, which hides soft-deleted products.
        If Search = SearchBy.Allow Then Sql &= " AND p.Deleted = 0"
        ' StrSelect is joined straight after the WHERE conditions and before ORDER BY, so it has
        ' to be empty or begin with a connective such as AND.
        Return GetTable(Conn, Sql & StrSelect & " ORDER BY d.ProductDeptCode, p.ProductOrdering, p.ProductCode", DeptID, DeptID)
    End Function

    ''' <summary>Whether a product that is not deleted, other than ExceptID, has this code.</summary>
    Public Function Check_ProductCode(ByVal Conn As OdbcConnection, ByVal Code As String, Optional ByVal ExceptID As Integer = -1) As Boolean
        ' Rows with Deleted = 1 never count, so a deleted product's code can be used again.
        ' Passing a product's own id as ExceptID stops it from matching itself.
        Return CInt(NewCommand(Conn, "SELECT COUNT(*) FROM cashoutproduct WHERE ProductCode = ? AND Deleted = 0 AND ProductID <> ?", Code, ExceptID).ExecuteScalar()) > 0
    End Function

    Public Function AutoGen(ByVal Conn As OdbcConnection, ByVal Which As Select_Dept_or_product) As Integer
        ' Deleted rows stay in the table, so their ids still count toward the maximum. On an empty
        ' table, COALESCE yields 0 + 1 = 1.
        Return CInt(NewCommand(Conn, "SELECT COALESCE(MAX(ProductID), 0) + 1 FROM cashoutproduct").ExecuteScalar())
    End Function

    Public Sub Insert_Product(ByVal Conn As OdbcConnection, ByVal DeptID As Integer, ByVal ProductID As Integer, ByVal Code As String, ByVal Name As String, ByVal Desp As String, ByVal Ordering As Integer, ByVal Deleted As Integer)
        NewCommand(Conn, "INSERT INTO cashoutproduct (ProductID, ProductDeptID, ProductCode, ProductName, ProductDesp, ProductOrdering, Deleted) VALUES (?, ?, ?, ?, ?, ?, ?)",
                   ProductID, DeptID, Code, Name, Desp, Ordering, Deleted).ExecuteNonQuery()
    End Sub

    Public Sub Update_Product(ByVal Conn As OdbcConnection, ByVal ProductID As Integer, ByVal DeptID As Integer, ByVal Code As String, ByVal Name As String, ByVal Desp As String, ByVal Ordering As Integer, ByVal Deleted As Integer)
        ' ProductID comes last in the values because it fills the WHERE marker, which follows the
        ' six SET markers.
        NewCommand(Conn, "UPDATE cashoutproduct SET ProductDeptID = ?, ProductCode = ?, ProductName = ?, ProductDesp = ?, ProductOrdering = ?, Deleted = ? WHERE ProductID = ?",
                   DeptID, Code, Name, Desp, Ordering, Deleted, ProductID).ExecuteNonQuery()
    End Sub

    Public Sub Delete_Product(ByVal Conn As OdbcConnection, ByVal ProductID As Integer)
        ' This is a soft delete: the row stays, but searches with SearchBy.Allow and
        ' Check_ProductCode stop seeing it.
        NewCommand(Conn, "UPDATE cashoutproduct SET Deleted = 1 WHERE ProductID = ?", ProductID).ExecuteNonQuery()
    End Sub

    Private Function NewCommand(ByVal Conn As OdbcConnection, ByVal Sql As String, ByVal ParamArray Values() As Object) As OdbcCommand
        Dim Cmd As New OdbcCommand(Sql, Conn)
        For Each Value As Object In Values
            ' OdbcCommand binds ? markers by position, so the empty names do not matter, but the
            ' order of Values must match the order of the markers.
            Cmd.Parameters.AddWithValue("", Value)
        Next
        Return Cmd
    End Function

    Private Function GetTable(ByVal Conn As OdbcConnection, ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
        Dim Dt As New DataTable
        Dim Da As New OdbcDataAdapter(NewCommand(Conn, Sql, Values))
        Da.Fill(Dt)
        Return Dt
    End Function
End Class
