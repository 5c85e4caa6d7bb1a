Imports System.Data
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Partial Public Class AdminNewsletter
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Entering edit mode sets EditIndex to the clicked row, then reloads the table so that row is
    ''' drawn with its edit template.
    ''' </summary>
    Protected Sub grvnewsletter_RowEditing(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewEditEventArgs) Handles grvnewsletter.RowEditing

        grvnewsletter.EditIndex = e.NewEditIndex

        FillGrid()
        grvnewsletter.DataBind()
    End Sub

    Protected Sub grvnewsletter_RowUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewUpdateEventArgs) Handles grvnewsletter.RowUpdating

        ' The row key is the CommandArgument of the lnkupdate LinkButton in cell 1. If that
        ' control is not in the row, FindControl returns Nothing and reading CommandArgument
        ' throws.
        Dim id As String = CType(grvnewsletter.Rows(e.RowIndex).Cells(1).FindControl("lnkupdate"), LinkButton).CommandArgument
        Dim connString As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb"))

        Dim conn As New OleDbConnection
        conn.ConnectionString = connString
        conn.Open()
        Dim comm As New OleDbCommand
        ' OLE DB binds ? placeholders by position, not by the @ names. The parameters must stay in
        ' email, name, id order to match the SQL.
        comm.CommandText = "update newsletter set email=?,name=? where id=? "
        ' The new email is read from the edit textbox in cell 1 and the name from cell 0.
        comm.Parameters.AddWithValue("@email", CType(grvnewsletter.Rows(e.RowIndex).Cells(1).FindControl("txtemail"), TextBox).Text)
        comm.Parameters.AddWithValue("@name", CType(grvnewsletter.Rows(e.RowIndex).Cells(0).FindControl("txtname"), TextBox).Text)
        comm.Parameters.AddWithValue("@id", id)
        comm.Connection = conn
        comm.ExecuteScalar()
        conn.Close()
        ' Setting EditIndex to -1 leaves edit mode. Clearing DataSourceID stops the grid from
        ' binding to a declarative data source, so FillGrid's DataTable is its only source.
        grvnewsletter.EditIndex = -1
        grvnewsletter.DataSourceID = ""
        grvnewsletter.DataBind()
        FillGrid()


    End Sub
    Protected Sub grvnewsletter_RowDeleting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeleteEventArgs) Handles grvnewsletter.RowDeleting
        ' The id is found the same way as in RowUpdating, so deletion also depends on lnkupdate
        ' being in the row's current template.
        Dim id As String = CType(grvnewsletter.Rows(e.RowIndex).Cells(1).FindControl("lnkupdate"), LinkButton).CommandArgument
        Dim connString As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb"))
        Dim conn As New OleDbConnection
        conn.ConnectionString = connString
        conn.Open()
        Dim comm As New OleDbCommand
        comm.CommandText = "delete from newsletter where id=? "
        comm.Parameters.AddWithValue("@id", id)
        comm.Connection = conn
        comm.ExecuteScalar()
        conn.Close()
        grvnewsletter.EditIndex = -1
        grvnewsletter.DataSourceID = ""
        grvnewsletter.DataBind()
        FillGrid()
    End Sub
    ''' <summary>
    ''' Reads every newsletter row into a DataTable and binds it to the grid. The grid is bound from
    ''' code, so each handler that changes data or EditIndex calls this to redraw.
    ''' </summary>
    Sub FillGrid()
        Dim connString As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb"))

        Dim conn As New OleDbConnection
        conn.ConnectionString = connString
        conn.Open()
        Dim comm As New OleDbCommand
        comm.CommandText = "select * from newsletter"
        comm.Connection = conn

        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable
        da.SelectCommand = comm
        ' Fill runs the select on the connection that is already open and copies all rows into dt
        ' before the connection is closed.
        da.Fill(dt)
        conn.Close()

        grvnewsletter.DataSource = dt
        grvnewsletter.DataBind()
    End Sub

    ''' <summary>
    ''' Removing all session values clears Userid, so Page_Load sends any later request for this
    ''' page back to admin.aspx.
    ''' </summary>
    Protected Sub BTNLOGOUT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNLOGOUT.Click
        Session.RemoveAll()
        Response.Redirect("admin.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Userid is set by the login page after a passcode match. Without it, every request is
        ' redirected away.
        If Not Session("Userid") Is Nothing Then
            ' The grid is loaded only on the first request. Postbacks rely on view state plus the
            ' handlers' own FillGrid calls.
            If Not Page.IsPostBack Then
                ' An expiry in the past and no-cache tell the browser not to reuse a cached copy
                ' of the page.
                Response.ExpiresAbsolute = Date.Now.AddDays(-1)

                Response.Expires = -1500

                Response.CacheControl = "no-cache"

                FillGrid()

            End If

        Else
            Response.Redirect("admin.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Cancel leaves edit mode without writing anything and rebinds the original values.
    ''' </summary>
    Protected Sub grvnewsletter_RowCancelingEdit(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCancelEditEventArgs) Handles grvnewsletter.RowCancelingEdit
        grvnewsletter.EditIndex = -1
        FillGrid()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause and takes the id from the clicked button itself rather
    ''' than from a row index. It runs the same delete as RowDeleting but leaves EditIndex
    ''' unchanged.
    ''' </summary>
    Protected Sub lnkdelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim id As String = CType(sender, LinkButton).CommandArgument
        Dim connString As String = ("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb"))

        Dim conn As New OleDbConnection
        conn.ConnectionString = connString
        conn.Open()
        Dim comm As New OleDbCommand
        comm.CommandText = "delete from newsletter where id=?"
        comm.Parameters.AddWithValue("@id", id)
        comm.Connection = conn
        comm.ExecuteScalar()
        conn.Close()
        FillGrid()

    End Sub

    Protected Sub lnkupdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Protected Sub btnupdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnupdate.Click
        ' Navigates to the Adminhotdeals.aspx page.
        Response.Redirect("Adminhotdeals.aspx")
    End Sub
End Class
