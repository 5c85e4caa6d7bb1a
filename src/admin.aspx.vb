Imports System.Data.OleDb

Partial Class admin
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Login happens in two queries on one connection. The first checks that the user name exists,
    ''' and the second checks the name and passcode together. On success the name is stored in
    ''' Session("Userid"), which AdminNewsletter.aspx requires, and the browser is redirected there.
    ''' </summary>
    Protected Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click

        Try

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Connection String Access
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim strConnString As String
            strConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Server.MapPath("db/atlas.mdb")


            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Declare Connection 
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim myConnection As New OleDbConnection(strConnString)
            myConnection.Open()

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Declare Reader
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim myPasscodeCommand As OleDbCommand
            Dim myUserNameCommand As OleDbCommand
            Dim myDataReader As OleDbDataReader
            Dim sqlString As String

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Sql String
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            sqlString = "SELECT UserName FROM AdminLogin WHERE UserName=?"

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Initialize Command Object
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            myUserNameCommand = New OleDbCommand(sqlString, myConnection)
            ' The ? placeholder is positional, so @UserName is only a label.
            myUserNameCommand.Parameters.AddWithValue("@UserName", txt_UserName.Text)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Execute Sql Command & Fill Reader
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            myDataReader = myUserNameCommand.ExecuteReader()


            ' When no row is returned, the user name is unknown, and the message is written into
            ' the user name textbox itself.
            If myDataReader.Read Then

                ' A row whose UserName is an empty string counts as no match, and no message is
                ' shown.
                If myDataReader("UserName").ToString <> "" Then

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Sql String
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myDataReader.Close()
                    ' The first reader is closed before this command runs because ADO.NET allows
                    ' only one open DataReader per connection at a time.
                    sqlString = "SELECT Passcode FROM AdminLogin WHERE UserName=? AND Passcode=?"

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Initialize Command Object
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myPasscodeCommand = New OleDbCommand(sqlString, myConnection)
                    ' The parameters are added in UserName, Passcode order to match the two
                    ' placeholders.
                    myPasscodeCommand.Parameters.AddWithValue("@UserName", txt_UserName.Text)
                    myPasscodeCommand.Parameters.AddWithValue("@Passcode", txt_Password.Text)

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Execute Sql Command & Fill Reader
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myDataReader = myPasscodeCommand.ExecuteReader()


                    If myDataReader.Read Then

                        ' The passcode is compared inside the SQL. Any returned row with a
                        ' non-empty Passcode logs the user in.
                        If myDataReader("Passcode").ToString <> "" Then

                            Session("Userid") = txt_UserName.Text
                            ' The connection is closed before redirecting because
                            ' Response.Redirect ends the request, so the Close at the end of the
                            ' Try block is not reached on this path.
                            myConnection.Close()
                            Response.Redirect("AdminNewsletter.aspx")

                        End If

                    Else


                        ' When the name exists but the passcode does not match, the message goes
                        ' into the password textbox.
                        txt_Password.Text = "Wrong Passcode"


                    End If

                End If

            Else
                txt_UserName.Text = "Invalid UserName"

            End If

            myConnection.Close()
        Catch ex As Exception

            ' Any error raised while connecting or querying is reported by writing its message
            ' into the page.
            Response.Write(ex.Message)
        End Try
    End Sub

End Class
