Imports System.Data.OleDb
Imports System.Data

Partial Public Class hotdeals
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Redirect(url) ends the response here, so a visitor with no "Userid" in the session never
        ' reaches the data loading below.
        If Session("Userid") Is Nothing Then
            Response.Redirect("admin.aspx")
        End If
        ' The boxes are filled only on the first request, so on a postback the edited values stay
        ' in them for btnSubmit_Click to save.
        If Not IsPostBack Then
            Dim constr As String = "Provider=Microsoft.Jet.OLedb.4.0; " + "Data Source=" + Server.MapPath("db/atlas.mdb") + " "
            Dim con As OleDbConnection
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            con = New OleDbConnection()
            con.ConnectionString = constr
            con.Open()
            cmd = New OleDbCommand()
            cmd.Connection = con
            cmd.CommandText = "select * from hotdeals"
            da = New OleDbDataAdapter()
            da.SelectCommand = cmd
            dt = New DataTable()
            da.Fill(dt)
            con.Close()
            ' This pads the table to eight rows so that Rows(0) to Rows(7) always exist. For
            ' example, three rows returned makes i run 3 to 7, adding five blank rows whose DBNull
            ' values show as empty text. With eight or more rows the loop does nothing, and rows
            ' past the eighth are never shown.
            For i As Integer = dt.Rows.Count() To 7
                dt.Rows.Add()
            Next
            Try
                ' Boxes are matched to rows by the order the unsorted query returns them, not by
                ' id. Any failure, such as a missing column, is swallowed, and the boxes after it
                ' stay as they were.
                txtprice1.Text = dt.Rows(0).Item("price").ToString
                txtprice2.Text = dt.Rows(1).Item("price").ToString
                txtprice3.Text = dt.Rows(2).Item("price").ToString
                txtprice4.Text = dt.Rows(3).Item("price").ToString
                txtprice5.Text = dt.Rows(4).Item("price").ToString
                txtprice6.Text = dt.Rows(5).Item("price").ToString
                txtprice7.Text = dt.Rows(6).Item("price").ToString
                txtprice8.Text = dt.Rows(7).Item("price").ToString
                txtfrom1.Text = dt.Rows(0).Item("from").ToString
                txtfrom2.Text = dt.Rows(1).Item("from").ToString
                txtfrom3.Text = dt.Rows(2).Item("from").ToString
                txtfrom4.Text = dt.Rows(3).Item("from").ToString
                txtfrom5.Text = dt.Rows(4).Item("from").ToString
                txtfrom6.Text = dt.Rows(5).Item("from").ToString
                txtfrom7.Text = dt.Rows(6).Item("from").ToString
                txtfrom8.Text = dt.Rows(7).Item("from").ToString
                txtto1.Text = dt.Rows(0).Item("to").ToString
                txtto2.Text = dt.Rows(1).Item("to").ToString
                txtto3.Text = dt.Rows(2).Item("to").ToString
                txtto4.Text = dt.Rows(3).Item("to").ToString
                txtto5.Text = dt.Rows(4).Item("to").ToString
                txtto6.Text = dt.Rows(5).Item("to").ToString
                txtto7.Text = dt.Rows(6).Item("to").ToString
                txtto8.Text = dt.Rows(7).Item("to").ToString
            Catch ex As Exception

            End Try
        End If
    End Sub

    Protected Sub btnNews_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNews.Click
        Response.Redirect("AdminNewsletter.aspx")
    End Sub

    Protected Sub BTNLOGOUT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNLOGOUT.Click
        ' Clearing the session removes "Userid", so any later load of this page sends the user
        ' back to the login page.
        Session.RemoveAll()
        Response.Redirect("admin.aspx")
    End Sub

    ''' <summary>
    ''' Used once per deal, with the same command each time. OleDb binds "?" placeholders by
    ''' position, so the three values must be added in from, to, price order, and the names are
    ''' ignored. Clear is needed because the command is reused; without it, a second call would
    ''' leave six parameters for three placeholders. "from" and "to" are bracketed because they are
    ''' SQL keywords.
    ''' </summary>
    Private Sub SetDealCommand(ByVal cmd As OleDbCommand, ByVal fromText As String, ByVal toText As String, ByVal priceText As String, ByVal id As Integer)
        cmd.CommandText = "update hotdeals set [from]=?, [to]=?, price=? where id=" & id
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@from", fromText)
        cmd.Parameters.AddWithValue("@to", toText)
        cmd.Parameters.AddWithValue("@price", priceText)
    End Sub

    ''' <summary>
    ''' Eight updates run one after another on a single connection, without a transaction. If one
    ''' fails, the updates before it stay written, the rest are skipped, and the error text shows in
    ''' Label1.
    ''' </summary>
    Protected Sub btnSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim constr As String = "Provider=Microsoft.Jet.OLedb.4.0; " + "Data Source=" + Server.MapPath("db/atlas.mdb") + " "
        Dim con As OleDbConnection
        Dim cmd As OleDbCommand

        con = New OleDbConnection()
        con.ConnectionString = constr
        con.Open()
        cmd = New OleDbCommand()
        cmd.Connection = con
        Try

            ' Box set n is always written to the row with id n. ExecuteScalar is used only to run
            ' the update, and its result is discarded.
            SetDealCommand(cmd, txtfrom1.Text, txtto1.Text, txtprice1.Text, 1)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom2.Text, txtto2.Text, txtprice2.Text, 2)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom3.Text, txtto3.Text, txtprice3.Text, 3)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom4.Text, txtto4.Text, txtprice4.Text, 4)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom5.Text, txtto5.Text, txtprice5.Text, 5)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom6.Text, txtto6.Text, txtprice6.Text, 6)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom7.Text, txtto7.Text, txtprice7.Text, 7)
            cmd.ExecuteScalar()
            SetDealCommand(cmd, txtfrom8.Text, txtto8.Text, txtprice8.Text, 8)
            cmd.ExecuteScalar()
            Label1.Text = "Updated......."
        Catch ex As Exception
            Label1.Text = ex.Message
        End Try
        con.Close()
    End Sub

End Class
