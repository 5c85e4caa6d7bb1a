' Handles newsletter subscribe and unsubscribe requests against an Access database through OLE DB,
' on the first load of the page. It reads a name, an email and a "change" flag from the request.
' When the flag is "A", it inserts the pair unless a matching row already exists; any other value
' finds the matching row's id and deletes it. Each path closes the connection and redirects to a
' result page.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.OleDb

Partial Class data
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim name As String
            Dim email As String
            name = Request("txtname")
            email = Request("txtemail")
            Dim sel As String
            sel = Request("change")
            Dim connstr As String
            connstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Server.MapPath("db/atlas.mdb")
            Dim conn As OleDbConnection
            conn = New OleDbConnection(connstr)
            conn.Open()
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand()
            cmd.Connection = conn
            ' OLE DB binds the ? placeholders by position, so name must stay before email in every
            ' query that reuses these parameters. Missing request values become empty strings.
            cmd.Parameters.AddWithValue("@name", If(name, String.Empty))
            cmd.Parameters.AddWithValue("@email", If(email, String.Empty))
            If sel = "A" Then
                cmd.CommandText = "select count(*) from newsletter where name=? and email=?"
                Dim count As Integer
                count = CInt(cmd.ExecuteScalar())
                If count = 0 Then
                    cmd.CommandText = "insert into newsletter (name,email) values(?,?)"
                Else
                    ' Response.Redirect ends the response here, so the insert below runs only when
                    ' the count is 0. It reuses the same command and its two parameters.
                    conn.Close()
                    Response.Redirect("index.aspx?rec=a")
                End If
                cmd.ExecuteScalar()
                conn.Close()
                Response.Redirect("subscribe.html")
            Else
                cmd.CommandText = "select id from newsletter where name=? and email=?"
                Dim dr As OleDbDataReader
                dr = cmd.ExecuteReader()
                If dr.Read = True Then
                    Try
                        ' The id is written into the SQL, so the parameters are cleared. The
                        ' reader must be closed before the connection can run the delete.
                        cmd.CommandText = "delete from newsletter where id=" + dr(0).ToString + " "
                        cmd.Parameters.Clear()
                        dr.Close()
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Response.Write(ex.Message)
                        Return
                    Finally
                        conn.Close()
                    End Try
                    Response.Redirect("unsubscribe.html")
                Else
                    dr.Close()
                    conn.Close()
                    ' The query found no matching row, so the visitor is sent back with rec=d.
                    Response.Redirect("index.aspx?rec=d")
                End If
            End If
        End If
    End Sub


End Class
