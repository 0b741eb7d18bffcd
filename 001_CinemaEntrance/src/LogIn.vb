' Checks the tickets whose receipt numbers frmCinemaEntrance has collected by calling the uSP_find
' stored procedure on a local MySQL cinema_data database. The username and password typed here are
' used directly as the database login. For each ticket it reads the procedure's output into
' frmCinemaEntrance.Redeemed, reports the outcome, and leaves the overall result in
' frmCinemaEntrance.Success. Close and Cancel set Success to False. The press and release handlers
' swap button images and close the form if an image is missing.
Imports MySql.Data.MySqlClient

Public Class LogIn

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        frmCinemaEntrance.Success = False
        Me.Close()
    End Sub

    Private Sub btnLogin_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogin.MouseDown
        Try
            btnLogin.BackgroundImage = Image.FromFile("Images\CinemaEntrance\loginup.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "loginup.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnLogin_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogin.MouseUp
        Try
            btnLogin.BackgroundImage = Image.FromFile("Images\CinemaEntrance\logindown.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "logindown.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim cmd As MySqlCommand
        Dim conn As MySqlConnection
        Dim connString As String
        Dim i As Integer = 0
        Dim sqlspfind As String = String.Empty

        ' An empty field only moves the focus, so the form stays open and nothing is queried.
        If (tbUsername.Text = "") Then
            Me.tbUsername.Focus()
        ElseIf (tbPassword.Text = "") Then
            Me.tbPassword.Focus()
        Else
            Dim csb As New MySqlConnectionStringBuilder()
            csb.Server = "localhost"
            csb.Port = 3306
            csb.Database = "cinema_data"
            ' There is no separate user table: a wrong username or password shows up as a
            ' MySqlException when the connection opens.
            csb.UserID = tbUsername.Text
            csb.Password = tbPassword.Text
            connString = csb.ConnectionString

            sqlspfind = "uSP_find"

            ' One uSP_find call per scanned receipt number, each on a connection of its own. With
            ' numTickets at 0 the loop never runs and Success keeps its previous value.
            For i = 0 To (frmCinemaEntrance.numTickets - 1)
                Try
                    ' A fresh connection per ticket, closed by the Using block at the end of each
                    ' pass, including when an exception leaves it.
                    conn = New MySqlConnection(connString)
                    Using conn
                        cmd = New MySqlCommand()
                        cmd.CommandText = sqlspfind
                        cmd.CommandType = CommandType.StoredProcedure
                        ' A receipt value that Convert.ToInt32 cannot convert throws into the
                        ' general Catch below, which ends the whole loop.
                        cmd.Parameters.Add(New MySqlParameter("?ReceiptNum", Convert.ToInt32(frmCinemaEntrance.ReceiptNum(i))))
                        cmd.Parameters.Add(New MySqlParameter("?Result", MySqlDbType.Int32))
                        ' Result is an output parameter, so its value is only available after
                        ' ExecuteNonQuery has run.
                        cmd.Parameters("?Result").Direction = ParameterDirection.Output

                        cmd.Connection = conn

                        conn.Open()
                        cmd.ExecuteNonQuery()

                        ' A Result of 0 is reported as missing or already redeemed, and any other
                        ' value is treated as a successful redemption.
                        frmCinemaEntrance.Redeemed = cmd.Parameters("?Result").Value
                    End Using
                Catch ex As MySqlException
                    MsgBox("MySql Exception: " & ex.Message & "Please enter correct username and/or password.")
                    frmCinemaEntrance.Success = False
                    Exit For
                Catch ex As Exception
                    MsgBox("System Exception: " & ex.Message)
                    frmCinemaEntrance.Success = False
                    Exit For
                End Try
                ' Success holds only while every ticket checked so far was redeemed.
                If frmCinemaEntrance.Redeemed = 0 Then
                    MsgBox("Ticket with receipt number of " & frmCinemaEntrance.ReceiptNum(i).ToString & " does not exist or is already redeemed.")
                    frmCinemaEntrance.DisplayOut("Ticket with receipt number of " & frmCinemaEntrance.ReceiptNum(i).ToString & " does not exist or is already redeemed", 2)
                    frmCinemaEntrance.Success = False
                Else
                    MsgBox("Ticket with receipt number of " & frmCinemaEntrance.ReceiptNum(i).ToString & " is redeemed thank you! Please enter the cinema.")
                    frmCinemaEntrance.DisplayOut("Ticket with receipt number of " & frmCinemaEntrance.ReceiptNum(i).ToString & " is redeemed thank you! Please enter the cinema", 1)
                    ' Only the first ticket can set Success to True. For example, with tickets
                    ' redeemed, not found, redeemed, Success becomes True at i=0, False at i=1,
                    ' and stays False at i=2.
                    If i = 0 Then frmCinemaEntrance.Success = True
                End If
            Next

            ' Closes after the loop whether tickets were redeemed, refused or interrupted by an
            ' exception; callers tell these cases apart through Success.
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel, like Close, reports no successful redemption.
        frmCinemaEntrance.Success = False
        Me.Close()
    End Sub

    Private Sub btnCancel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseDown
        Try
            ' Press and release each load a different image from a path relative to the working
            ' directory.
            btnCancel.BackgroundImage = Image.FromFile("Images\CinemaEntrance\cancelup.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "cancelup.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
        Try
            btnCancel.BackgroundImage = Image.FromFile("Images\CinemaEntrance\canceldown.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "canceldown.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

End Class
