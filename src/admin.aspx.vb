Imports System.Data.OleDb

Partial Class admin
    Inherits System.Web.UI.Page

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
            Dim myViewCommand As OleDbCommand
            Dim myViewCommand1 As OleDbCommand
            Dim myDataReader As OleDbDataReader
            Dim sqlString As String

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Sql String
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            sqlString = "SELECT UserName FROM AdminLogin WHERE UserName=?"

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Initialize Command Object
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            myViewCommand1 = New OleDbCommand(sqlString, myConnection)
            myViewCommand1.Parameters.AddWithValue("@UserName", txt_UserName.Text)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Execute Sql Command & Fill Reader
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            myDataReader = myViewCommand1.ExecuteReader()


            If myDataReader.Read Then

                If myDataReader("UserName").ToString <> "" Then

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Sql String
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myDataReader.Close()
                    sqlString = "SELECT Passcode FROM AdminLogin WHERE UserName=? AND Passcode=?"

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Initialize Command Object
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myViewCommand = New OleDbCommand(sqlString, myConnection)
                    myViewCommand.Parameters.AddWithValue("@UserName", txt_UserName.Text)
                    myViewCommand.Parameters.AddWithValue("@Passcode", txt_Password.Text)

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' Execute Sql Command & Fill Reader
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    myDataReader = myViewCommand.ExecuteReader()


                    If myDataReader.Read Then

                        If myDataReader("Passcode").ToString <> "" Then

                            Session("Userid") = txt_UserName.Text
                            myConnection.Close()
                            Response.Redirect("AdminNewsletter.aspx")

                        End If

                    Else


                        txt_Password.Text = "Wrong Passcode"


                    End If

                End If

            Else
                txt_UserName.Text = "Invalid UserName"

            End If

            myConnection.Close()
        Catch ex As Exception

            Response.Write(ex.Message)
        End Try
    End Sub

End Class
