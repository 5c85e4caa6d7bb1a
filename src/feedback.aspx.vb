' Turns the feedback form's posted fields into an HTML e-mail and sends it over SMTP to two fixed
' recipients. The click handler builds a two-column table with one row per field, then sends the
' message and redirects to a thank-you page. If an exception occurs, its message is written to the
' page instead.
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Net.Mail

Partial Class feedback1
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' The body is built by plain string concatenation. Each field value is trimmed and then
    ''' HTML-encoded, so text typed as "&lt;b&gt;" shows up literally in the mail rather than
    ''' becoming markup.
    ''' </summary>
    Protected Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn.Click
        Dim body As String = String.Empty

        ' The class gogo1 styles the label cells in grey and gogo styles the value cells in blue.
        ' Rows alternate between a shaded background and none, starting with Name shaded.
        body = "<html><head><style>.gogo1{font-family:Arial;font-size:12px;font-weight:bold; color:#666666;}.gogo{font-family:Arial;font-size:12px;font-weight:bold; color:#0066FF;}</style></head><body><div align=center>Harbor Journeys</div><table width='100%' border='1' cellpadding='3' cellspacing='3' bordercolor='#EAEAEA'>"
        body = body & " <tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>Name :</td>"
        body = body & " <td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(name.Value)) & "</td></tr>"
        body = body & " <tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>Company Name :</td>"
        body = body & " <td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtcompany.Value)) & "</td></tr>"


        body = body & "<tr><td width='25%' class='gogo1'>Address :</td>"
        body = body & " <td width='75%' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtAddress.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>City :</td>"
        body = body & "   <td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtCity.Value)) & "</td></tr>"

        body = body & " <tr><td width='25%' class='gogo1'>State :</td>"
        body = body & " <td width='75%' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtstate.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>Phone :</td>"
        body = body & " <td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtPhone.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' class='gogo1'>Mobile :</td>"
        body = body & "<td width='75%' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtMobile.Value)) & "</td></tr>"

        body = body & "  <tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>Fax :</td>"
        body = body & "<td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtFax.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' class='gogo1'>Email :</td>"
        body = body & " <td width='75%' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtemail.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' bgcolor='#F8F8F8' class='gogo1'>Query :</td>"
        body = body & "<td width='75%' bgcolor='#F8F8F8' class='gogo'>" & HttpUtility.HtmlEncode(Trim(txtQuery.Value)) & "</td></tr>"

        body = body & "<tr><td width='25%' class='gogo1'>Comments :</td>"
        body = body & "<td width='75%' class='gogo' >" & HttpUtility.HtmlEncode(Trim(txtComments.Value)) & "</td></tr>"
        ' Closing the table and document here completes the markup before it is handed to the
        ' message.
        body = body & "</table></body></html>"
        Try
            Dim smtpMail As New System.Net.Mail.SmtpClient()
            Dim mm As New MailMessage()
            mm.To.Clear()
            mm.To.Add("contact@harborjourneys.example")
            mm.To.Add("agent@harborjourneys.example")
            ' The sender address is taken from the visitor's email field. MailAddress throws on an
            ' empty or malformed value, so nothing is sent and the Catch below shows the error
            ' text.
            mm.From = New System.Net.Mail.MailAddress(Trim(txtemail.Value))
            mm.Subject = "Feedback Query"
            ' This must be True so the table renders as HTML instead of arriving as raw tags.
            mm.IsBodyHtml = True
            mm.Body = body
            ' The client is created without arguments, so only the host is set here; the port and
            ' credentials stay whatever the application configuration supplies.
            smtpMail.Host = "mail.harborjourneys.example"
            smtpMail.Send(mm)
            Response.Redirect("Thank.html")
        Catch ex As Exception
            ' The visitor stays on the form page and sees only the exception message.
            Response.Write(ex.Message)
        End Try
    End Sub
End Class
