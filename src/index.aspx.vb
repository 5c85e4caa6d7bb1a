' On each load the page may add a script block picked by the "rec" request value, then reads every
' row of the hotdeals table from an Access database and copies the from, to and price of the first
' eight rows into eight fixed sets of labels. Page_Load calls GetAllHotDeals with no postback
' check, so the labels are refilled on every request.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Partial Class index
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Request searches query string, form, cookies and server variables; "a" adds a call to
        ' status(), "d" one to status1(), and any other or missing value adds no script.
        If (Request("rec") = "a") Then
            Dim statusScript As New HtmlGenericControl
            statusScript.InnerHtml = "<script language='javascript'> status();</script>"
            Me.Page.Controls.Add(statusScript)
        ElseIf (Request("rec") = "d") Then
            Dim statusScript As New HtmlGenericControl
            statusScript.InnerHtml = "<script language='javascript'> status1();</script>"
            Me.Page.Controls.Add(statusScript)
        End If
        GetAllHotDeals()

    End Sub

    Sub GetAllHotDeals()
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb")
        Dim objConn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConn)
        objConn.Open()

        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandText = "select * from hotdeals"
        cmd.Connection = objConn

        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable

        da = New OleDb.OleDbDataAdapter
        dt = New DataTable
        da.SelectCommand = cmd
        ' Fill loads all rows into memory; the from, to and price columns must exist, or the
        ' lookups below throw.
        da.Fill(dt)
        objConn.Close()
        ' An empty table leaves every label unchanged; otherwise the slots past its last row stay empty.
        If (dt.Rows.Count() > 0) Then
            ' With 3 rows, i runs from 3 to 7 and adds 5 blank rows, so Rows(7) exists and the
            ' blank fields give empty strings; with 8 or more rows the loop never runs and rows
            ' past the eighth are ignored.
            For i As Integer = dt.Rows.Count() To 7
                dt.Rows.Add()
            Next

            from1.Text = dt.Rows(0)("from").ToString
            to1.Text = dt.Rows(0)("to").ToString
            lblprice1.Text = dt.Rows(0)("price").ToString

            from2.Text = dt.Rows(1)("from").ToString
            to2.Text = dt.Rows(1)("to").ToString
            lblprice2.Text = dt.Rows(1)("price").ToString

            from3.Text = dt.Rows(2)("from").ToString
            to3.Text = dt.Rows(2)("to").ToString
            lblprice3.Text = dt.Rows(2)("price").ToString

            from4.Text = dt.Rows(3)("from").ToString
            to4.Text = dt.Rows(3)("to").ToString
            lblprice4.Text = dt.Rows(3)("price").ToString

            from5.Text = dt.Rows(4)("from").ToString
            to5.Text = dt.Rows(4)("to").ToString
            lblprice5.Text = dt.Rows(4)("price").ToString

            from6.Text = dt.Rows(5)("from").ToString
            to6.Text = dt.Rows(5)("to").ToString
            lblprice6.Text = dt.Rows(5)("price").ToString

            from7.Text = dt.Rows(6)("from").ToString
            to7.Text = dt.Rows(6)("to").ToString
            lblprice7.Text = dt.Rows(6)("price").ToString

            from8.Text = dt.Rows(7)("from").ToString
            to8.Text = dt.Rows(7)("to").ToString
            lblprice8.Text = dt.Rows(7)("price").ToString
        End If
    End Sub
End Class
