''' <summary>
''' Each job of products.aspx on the running site. The schema's departments: 1 CASH, 2 BANK and
''' 3 STAFF are active, 4 OLD is not. Every test makes products with codes of its own.
''' </summary>
Public Class ProductsPageTests
    Private Shared Function NewCode() As String
        ' Builds T plus ten hex digits of a fresh GUID, so tests sharing one database do not
        ' collide on codes.
        Return "T" & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    <Fact>
    Public Sub Open_lists_active_departments_and_products()
        Dim Code As String = NewCode()
        ' The product is added through a separate session, so the new page shows it on its very
        ' first load.
        Call New PageClient().AddProduct(Code, "1")
        Dim Page As New PageClient()
        Assert.Equal("-1", Page.Options("DdlDeptSearch").First())
        ' The options are sorted before comparing, so their order does not matter; 4 OLD is
        ' inactive and absent.
        Assert.Equal({"-1", "1", "2", "3"}, Page.Options("DdlDeptSearch").OrderBy(Function(V) V))
        ' The add drop-down has no -1 item for every department.
        Assert.Equal({"1", "2", "3"}, Page.Options("DdlDeptAdd").OrderBy(Function(V) V))
        Assert.Contains(Code, Page.Codes())
        Assert.False(Page.PopupShown())
    End Sub

    <Fact>
    Public Sub Filter_shows_the_chosen_department_and_all_again()
        Dim InCash As String = NewCode(), InBank As String = NewCode()
        Dim Page As New PageClient()
        Page.AddProduct(InCash, "1")
        Page.AddProduct(InBank, "2")
        ' Setting __EVENTTARGET to the drop-down mimics its automatic postback after the choice
        ' changes.
        Page.Post("__EVENTTARGET", "DdlDeptSearch", "DdlDeptSearch", "1")
        Assert.Contains(InCash, Page.Codes())
        ' Row(4) is the department code, so every shown row must be in CASH.
        Assert.All(Page.Rows(), Sub(Row) Assert.Equal("CASH", Row(4)))
        Page.Post("__EVENTTARGET", "DdlDeptSearch", "DdlDeptSearch", "-1")
        Assert.Contains(InCash, Page.Codes())
        Assert.Contains(InBank, Page.Codes())
    End Sub

    <Fact>
    Public Sub Add_opens_a_cleared_popup_and_saves_the_product()
        Dim Page As New PageClient()
        Page.Post("__EVENTTARGET", "LnkAdd")
        Assert.True(Page.PopupShown())
        ' Text gives Nothing for boxes rendered without a value, so code, name and description are
        ' empty while ordering shows 0.
        Assert.Equal({Nothing, Nothing, "0", Nothing}, {Page.Text("TxtCode"), Page.Text("TxtName"), Page.Text("TxtOrdering"), Page.Text("TxtDesp")})
        Dim Code As String = NewCode()
        Page.Post("DdlDeptAdd", "3", "TxtCode", Code, "TxtName", "ชื่อ", "TxtOrdering", "7", "TxtDesp", "รายละเอียด", "BtnSave", "บันทึก")
        Assert.Equal("บันทึกข้อมูลเรียบร้อยแล้ว", Page.Alert())
        Assert.False(Page.PopupShown())
        Assert.Equal({Code, "ชื่อ", "7", "รายละเอียด", "STAFF"}, Page.Rows().Single(Function(Row) Row(0) = Code))
    End Sub

    <Fact>
    Public Sub Save_refuses_each_invalid_entry_with_its_own_alert()
        Dim Used As String = NewCode(), Refused As String = NewCode()
        Dim Page As New PageClient()
        Page.AddProduct(Used, "1")
        Page.Post("__EVENTTARGET", "LnkAdd")
        ' Each entry holds a code, a name, an ordering and the expected alert. Each breaks one
        ' rule, and the popup stays open between attempts.
        For Each Entry In {({"", "ชื่อ", "1"}, "กรุณาใส่ รหัส Cash "),
                           ({Refused, "", "1"}, "กรุณาใส่ ชื่อ Cash "),
                           ({Refused, "ชื่อ", "หนึ่ง"}, "กรุณาใส่ ลำดับที่ต้องการแสดงเป็นตัวเลข"),
                           ({Used, "ชื่อ", "1"}, "ใส่ หมวด Cash ซ้ำ  กรุณาใส่ หมวด Cash ใหม่")}
            Page.Post("TxtCode", Entry.Item1(0), "TxtName", Entry.Item1(1), "TxtOrdering", Entry.Item1(2), "BtnSave", "บันทึก")
            Assert.Equal(Entry.Item2, Page.Alert())
            Assert.True(Page.PopupShown())
        Next
        ' A fresh session never pressed add or edit, so its save is refused with a different
        ' alert.
        Dim Expired As New PageClient()
        Expired.Post("TxtCode", Refused, "TxtName", "ชื่อ", "TxtOrdering", "1", "BtnSave", "บันทึก")
        Assert.Equal("ไม่พบรายการที่จะบันทึก กรุณาเลือกเพิ่มหรือแก้ไขใหม่อีกครั้ง", Expired.Alert())
        Dim Codes As List(Of String) = New PageClient().Codes()
        Assert.DoesNotContain(Refused, Codes)
        ' Used appears once, so the duplicate attempt was not saved.
        Assert.Single(Codes, Used)
        Assert.DoesNotContain("", Codes)
    End Sub

    <Fact>
    Public Sub Edit_fills_the_popup_from_its_row_and_saves_that_row()
        Dim Code As String = NewCode()
        Dim Page As New PageClient()
        Page.AddProduct(Code, "3", "เดิม", "5", "ก่อน")
        ' The rows are counted before the edit, to show at the end that saving replaced the row
        ' rather than adding one.
        Dim Count As Integer = Page.Rows().Count
        Page.ClickRow(Code, "ImgUpdate")
        Assert.True(Page.PopupShown())
        ' The drop-down gives the department id 3, while the grid row shows the department's code.
        Assert.Equal({Code, "เดิม", "5", "ก่อน", "3"}, {Page.Text("TxtCode"), Page.Text("TxtName"), Page.Text("TxtOrdering"), Page.Text("TxtDesp"), Page.Selected("DdlDeptAdd")})
        Page.Post("TxtName", "ใหม่", "DdlDeptAdd", "1", "BtnSave", "บันทึก")
        ' A new session loads the page afresh, so the values shown are the ones that were saved.
        Assert.Equal({Code, "ใหม่", "5", "ก่อน", "CASH"}, New PageClient().Rows().Single(Function(Row) Row(0) = Code))
        Assert.Equal(Count, New PageClient().Rows().Count)
    End Sub

    <Fact>
    Public Sub Delete_removes_the_row_and_frees_its_code()
        Dim Code As String = NewCode()
        Dim Page As New PageClient()
        Page.AddProduct(Code, "2")
        Page.ClickRow(Code, "ImgDeleted")
        Assert.Equal("ทำการลบ " & Code & " เรียบร้อยแล้ว", Page.Alert())
        Assert.DoesNotContain(Code, Page.Codes())
        Assert.DoesNotContain(Code, New PageClient().Codes())
        ' Adding the deleted code again succeeds, so deleted rows no longer block their code.
        Page.AddProduct(Code, "2")
        Assert.Equal("บันทึกข้อมูลเรียบร้อยแล้ว", Page.Alert())
    End Sub

    <Fact>
    Public Sub Cancel_hides_the_popup_and_saves_nothing()
        Dim Code As String = NewCode()
        Dim Page As New PageClient()
        Page.Post("__EVENTTARGET", "LnkAdd")
        ' Pressing cancel with filled boxes must neither save anything nor leave the popup open.
        Page.Post("TxtCode", Code, "TxtName", "ชื่อ", "BtnCancel", "ยกเลิก")
        Assert.False(Page.PopupShown())
        Assert.DoesNotContain(Code, New PageClient().Codes())
    End Sub
End Class
