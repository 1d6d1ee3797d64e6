' Runs a web page that lists cash-out products by department and lets the user add, edit and
' delete them. Page_Init reads the DBServer and DBName app settings. Page_Load opens a connection
' from them on every request, and Page_Unload closes it, so every handler in between shares
' Defaultconn. Add and edit share one modal popup. The chosen mode and the edited product key
' reach BtnSave_Click through the session. Grid rows are found again by a row position stored in
' each button's TabIndex.
Imports System.Data
Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports POSMySQL.POSControl

Imports System.Web.Configuration

Imports System.Web.Profile
Imports System.Web.HttpApplication

Partial Class CashOut_Page_Cashout_Products
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Returns the request context's profile cast to DefaultProfile, hiding the base Profile
    ''' member.
    ''' </summary>
    Protected Overloads ReadOnly Property Profile() As System.Web.Profile.DefaultProfile '------- สำหรับ Genarate Profile Name 
        Get
            Return (CType(Me.Context.Profile, System.Web.Profile.DefaultProfile))
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property

#Region "Declare Variablt & New Class"
    Dim Dbutil As New CDBUtil
    ''' <summary>
    ''' Replaced in Page_Load by the connection from Dbutil; Page_Unload closes whichever one is
    ''' held.
    ''' </summary>
    Dim Defaultconn As New Odbc.OdbcConnection
    Dim ClsSql As ClsSql = New ClsSql
    Dim ClsFunc As New ClsFunction
    Public DefaultIPAddress As String
    Public defaultdbname As String
    Public Const StaffRoleID As String = "1"
    Public Const GlShopID As Integer = 1
    Dim GlStaffID As String = "1"

    Dim GetIp_DropDown As Integer
    Dim ClsCash As New ClsCashOut
    ''' <summary>
    ''' Row counter for GrCash_RowDataBound. It starts at zero on each request and is never reset,
    ''' so a second bind in the same request would continue counting from where the first stopped.
    ''' </summary>
    Dim Index As Integer
#End Region

#Region "Sub & Function"
    ''' <summary>
    ''' Runs the active-department query twice and loads one result into each drop-down. Both show
    ''' ProductDeptCode with ProductDeptID as the value, and the add list gets an extra False
    ''' argument.
    ''' </summary>
    Sub Search_Cash_Dept()
        Dim Dt As DataTable = ClsCash.Search_CashOutProductDept(Defaultconn, ClsCashOut.StatusCash.Active)
        ClsFunc.AddDataTableIntoCbo(Dt, DdlDeptSearch, "ProductDeptCode", "ProductDeptID")
        Dt = ClsCash.Search_CashOutProductDept(Defaultconn, ClsCashOut.StatusCash.Active)
        ClsFunc.AddDataTableIntoCbo(Dt, DdlDeptAdd, "ProductDeptCode", "ProductDeptID", , False)
    End Sub

    ''' <summary>
    ''' Rebinds GrCash with the products found for the given department ID; every caller passes an
    ''' empty StrSelect.
    ''' </summary>
    Sub Search_CashProduct_In_CashDept(ByVal DeptID As Integer, ByVal StrSelect As String)
        Dim Dt As DataTable = ClsCash.Search_CashOut_And_Dept(Defaultconn, DeptID, StrSelect, ClsCashOut.SearchBy.Allow)
        GrCash.DataSource = Dt
        GrCash.DataBind()
    End Sub
#End Region

#Region "Pageload & Unload"
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        Dim WebConfig As System.Configuration.Configuration
        ' Runs during Init, before Page_Load, so both names are set by the time the connection is
        ' opened.
        WebConfig = System.Web.Configuration.WebConfigurationManager.OpenWebConfiguration(Request.ApplicationPath)

        DefaultIPAddress = WebConfig.AppSettings.Settings.Item("DBServer").Value
        defaultdbname = WebConfig.AppSettings.Settings.Item("DBName").Value

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Opened on postbacks too, because the event handlers run after Load and all use it.
        Defaultconn = Dbutil.EstablishConnection(DefaultIPAddress, defaultdbname)

        ' Only the first visit fills the drop-downs and grid; postback handlers rebind the grid
        ' themselves.
        If Not IsPostBack Then
            Search_Cash_Dept()
            Search_CashProduct_In_CashDept(-1, "")
        End If
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        Defaultconn.Close()
    End Sub
#End Region

    Protected Sub DdlDeptSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DdlDeptSearch.SelectedIndexChanged
        ' SelectedValue is a string holding the department ID and is converted to Integer
        ' implicitly.
        Search_CashProduct_In_CashDept(DdlDeptSearch.SelectedValue, "")
    End Sub

    ''' <summary>
    ''' Tags each data row's edit and delete buttons with the row's position, so the first data row
    ''' gets 0 and the third gets 2. The click handlers read that TabIndex back to index
    ''' GrCash.DataKeys and GrCash.Rows.
    ''' </summary>
    Protected Sub GrCash_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles GrCash.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim ImgDeleted As ImageButton = DirectCast(e.Row.Cells(0).FindControl("ImgDeleted"), ImageButton)
            Dim ImgUpdate As ImageButton = DirectCast(e.Row.Cells(0).FindControl("ImgUpdate"), ImageButton)
            ImgDeleted.CommandArgument = Index.ToString
            ImgDeleted.TabIndex = CShort(Index)
            ImgUpdate.TabIndex = CShort(Index)
            ImgUpdate.CommandArgument = Index.ToString

            Index = Index + 1
        End If
    End Sub

    Protected Sub ImgUpdate_Click(sender As Object, e As ImageClickEventArgs)
        Session("SelectEvent") = "Update"

        ' sender is late-bound, and its TabIndex is the row position. The key goes into the
        ' session because BtnSave_Click runs in a later request.
        Session("ProID") = GrCash.DataKeys(sender.tabindex).Value.ToString
        Dim Lbl As Label = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblCode"), Label)
        TxtCode.Text = Lbl.Text
        Lbl = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblName"), Label)
        TxtName.Text = Lbl.Text
        Lbl = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblOrdering"), Label)
        TxtOrdering.Text = Lbl.Text

        Lbl = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblDesp"), Label)
        TxtDesp.Text = Lbl.Text
        Lbl = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblDeptCode"), Label)
        ' The department is matched by display text; if no item has that code, the drop-down keeps
        ' its earlier selection.
        Dim DeptItem As ListItem = DdlDeptAdd.Items.FindByText(Lbl.Text)
        If DeptItem IsNot Nothing Then
            DdlDeptAdd.ClearSelection()
            DeptItem.Selected = True
        End If

        ModalPopupExtender1.Show()
    End Sub
    Protected Sub ImgDeleted_Click(sender As Object, e As ImageClickEventArgs)
        ' The key and code label are taken by the same row position before the row is deleted.
        Dim ProID As Integer = GrCash.DataKeys(sender.tabindex).Value
        Dim Lbl As Label = DirectCast(GrCash.Rows(sender.tabindex).FindControl("LblCode"), Label)
        ClsCash.Delete_Product(Defaultconn, ProID)
        ' The product code is JavaScript-encoded so a quote in it cannot end the alert string
        ' early.
        ScriptManager.RegisterStartupScript(Page, GetType(String), "Test1", "<script>alert('ทำการลบ " & System.Web.HttpUtility.JavaScriptStringEncode(Lbl.Text) & " เรียบร้อยแล้ว');</script>", False)
        ' Rebinds with the current search department so the deleted row disappears.
        Search_CashProduct_In_CashDept(DdlDeptSearch.SelectedValue, "")
    End Sub

    Protected Sub LnkAdd_Click(sender As Object, e As EventArgs) Handles LnkAdd.Click
        ' Sets the mode BtnSave_Click branches on; the ordering of 0 passes the numeric check.
        Session("SelectEvent") = "Add"
        TxtCode.Text = ""
        TxtName.Text = ""
        TxtDesp.Text = ""
        TxtOrdering.Text = 0

        ModalPopupExtender1.Show()
    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Checks run in order, and only the first failure is reported before nothing is saved.
        If TxtCode.Text = "" Then
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('กรุณาใส่ รหัส Cash ')</script>", False)

        ElseIf TxtName.Text = "" Then
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('กรุณาใส่ ชื่อ Cash ')</script>", False)

        ElseIf Not IsNumeric(TxtOrdering.Text) Then
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('กรุณาใส่ ลำดับที่ต้องการแสดงเป็นตัวเลข')</script>", False)
        Else
            Dim NewID As Integer
            Dim ProID As Integer
            ' The session value is an object, so the mode is compared as a string; ProID is
            ' likewise converted back to Integer below.
            Select Case Session("SelectEvent")
                Case "Add"
                    ' A code already in use stops the insert; otherwise AutoGen supplies the new
                    ' ID before the insert.
                    If ClsCash.Check_ProductCode(Defaultconn, TxtCode.Text) = True Then
                        ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('ใส่ หมวด Cash ซ้ำ  กรุณาใส่ หมวด Cash ใหม่')</script>", False)
                        Exit Sub
                    Else
                        NewID = ClsCash.AutoGen(Defaultconn, ClsCashOut.Select_Dept_or_product.Product)
                        ClsCash.Insert_Product(Defaultconn, DdlDeptAdd.SelectedValue, NewID, TxtCode.Text, TxtName.Text, TxtDesp.Text, TxtOrdering.Text, 0)
                    End If

                Case "Update"
                    ProID = Session("ProID")
                    ' The duplicate check here also receives the product's own ID.
                    If ClsCash.Check_ProductCode(Defaultconn, TxtCode.Text, ProID) = True Then
                        ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('ใส่ หมวด Cash ซ้ำ  กรุณาใส่ หมวด Cash ใหม่')</script>", False)
                        Exit Sub
                    End If
                    ClsCash.Update_Product(Defaultconn, ProID, DdlDeptAdd.SelectedValue, TxtCode.Text, TxtName.Text, TxtDesp.Text, TxtOrdering.Text, 0)
                Case Else
                    ' The mode is gone when the session has expired, so there is nothing to save.
                    ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('ไม่พบรายการที่จะบันทึก กรุณาเลือกเพิ่มหรือแก้ไขใหม่อีกครั้ง')</script>", False)
                    Exit Sub
            End Select

            ' Reached only after an add or update succeeds; the grid is rebound with the search
            ' department and the popup closed.
            ScriptManager.RegisterStartupScript(Page, GetType(String), "Test", "<script>alert('บันทึกข้อมูลเรียบร้อยแล้ว')</script>", False)
            Search_CashProduct_In_CashDept(DdlDeptSearch.SelectedValue, "")
            ModalPopupExtender1.Hide()

        End If
    End Sub


End Class
