Namespace TordaNo
Public Class frmLogin
    ''' <summary>
    ''' Each row holds a name in column 0 and its password in column 1. Rows 0 through TotalUsers -
    ''' 1 are filled, which gives room for 48 users.
    ''' </summary>
    Private Users(47, 1) As String
    Private TotalUsers As Integer
    Private ChangesWereMade As Boolean
    Private DeleteingUser As Boolean

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TotalUsers = 0
        ChangesWereMade = False
        DeleteingUser = False

        Dim InString As String = FileIO.ReadTextFile(frmMain.DataPath & "\Users.txt")

        ' A file of five characters or fewer is taken as having no users, and the form opens in
        ' its taller layout for registering one.
        If InString.Length > 5 Then
            ' When decryption fails, Decript returns an empty string, so the loop below ends at
            ' once and no users are loaded.
            InString = Decript(InString)

            cbxUser.BeginUpdate()
            Try
                ' Each record is a two-digit length, the name, another two-digit length and the
                ' password. For example, 03bob07secret1 yields bob with password secret1. The loop
                ' stops when fewer than three characters remain.
                For I As Integer = 0 To 47
                    If InString.Length > 2 Then
                        Dim Length As Integer = CInt(InString.Substring(0, 2))
                        Users(I, 0) = InString.Substring(2, Length)
                        cbxUser.Items.Add(Users(I, 0))
                        InString = InString.Substring(Length + 2)

                        Length = CInt(InString.Substring(0, 2))
                        Users(I, 1) = InString.Substring(2, Length)
                        InString = InString.Substring(Length + 2)

                        TotalUsers += 1
                    Else
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' A malformed record stops parsing but keeps the users read so far. Setting the
                ' flag makes the next OK or Cancel rewrite the file with just those users.
                ChangesWereMade = True
            End Try
            cbxUser.EndUpdate()
        Else
            mnuDelete.Enabled = False
            txbNewUser.Text = ""
            txbNewPassword.Text = ""
            txbNewUser.Focus()
            Me.Size = New Size(422, 407)
            MessageBox.Show("No users are registered.   Register new users now.", "Register Users", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim OkToRun As Boolean = False

        ' In delete mode the selected user's password must be entered. Whether or not it matches,
        ' the button returns to its login look and the mode ends.
        If DeleteingUser Then
            DeleteingUser = False

            If cbxUser.SelectedIndex >= 0 AndAlso Users(cbxUser.SelectedIndex, 1) = txbPassword.Text Then
                ChangesWereMade = True

                Users(cbxUser.SelectedIndex, 0) = ""
                Users(cbxUser.SelectedIndex, 1) = ""
                ' Removing the combo item at the same index as the cleared row, then repacking,
                ' keeps array rows aligned with combo box items.
                cbxUser.Items.RemoveAt(cbxUser.SelectedIndex)
                TotalUsers -= 1
                RepackUsers()

                If TotalUsers = 0 Then mnuDelete.Enabled = False
            Else
                MessageBox.Show("Password was incorrect.  Action terminated.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If

            btnOK.Text = "OK"
            btnOK.BackColor = Color.PaleGreen
            btnOK.ForeColor = Color.Black
            txbPassword.Text = ""
        ElseIf cbxUser.SelectedIndex >= 0 Then
            If txbPassword.Text = Users(cbxUser.SelectedIndex, 1) Then
                frmMain.LogInfo.UserName = cbxUser.SelectedItem.ToString
                frmMain.LogInfo.RunInProMode = True
                OkToRun = True
            Else
                ' Answering No closes the form without setting any login information, while Yes
                ' leaves it open for another try.
                If MessageBox.Show("Password in not correct.   Do you want to try again?", "User Not Validated", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then OkToRun = True
            End If
        End If

        ' Pending additions or deletions are written before the form closes.
        If ChangesWereMade Then SaveChanges()
        If OkToRun Then Me.Close()
    End Sub

    Public Sub SaveChanges()
        Dim OutString As String = ""

        For I As Integer = 0 To TotalUsers - 1
            Dim NLength As Integer = Users(I, 0).Length
            Dim PLength As Integer = Users(I, 1).Length

            ' Lengths are written as two digits to match the parsing in frmLogin_Load.
            OutString &= Format(NLength, "00") & Users(I, 0) & Format(PLength, "00") & Users(I, 1)
        Next

        OutString = Encript(OutString)
        FileIO.WriteTextFile(frmMain.DataPath & "\Users.txt", OutString, True, False)
    End Sub

    ''' <summary>
    ''' After one row has been blanked and TotalUsers decremented, each later row moves up one
    ''' place, closing the gap. J + 1 reaches at most the old last row.
    ''' </summary>
    Public Sub RepackUsers()
        For I As Integer = 0 To TotalUsers - 1
            If Users(I, 0) = "" Then
                For J As Integer = I To TotalUsers - 1
                    Users(J, 0) = Users(J + 1, 0)
                    Users(J, 1) = Users(J + 1, 1)
                Next
            End If
        Next
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frmMain.LogInfo.UserName = ""
        frmMain.LogInfo.RunInProMode = False
        ' Cancel still keeps any additions or deletions made while the form was open.
        If ChangesWereMade Then SaveChanges()
        Me.Close()
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        txbNewUser.Text = ""
        txbNewPassword.Text = ""
        txbNewUser.Focus()
        Me.Size = New Size(422, 407)
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        ' Names need at least 2 characters and passwords at least 6.
        If txbNewUser.Text.Length < 2 Or txbNewPassword.Text.Length < 6 Then
            MessageBox.Show("You must enter a full user name and a password with a lenght of at least 6 charactors.", "Incomplete Data", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        ElseIf TotalUsers > 47 Then
            ' Users holds 48 users.
            MessageBox.Show("No more than 48 users can be registered.", "Too Many Users", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            ChangesWereMade = True

            Users(TotalUsers, 0) = txbNewUser.Text
            Users(TotalUsers, 1) = txbNewPassword.Text
            cbxUser.Items.Add(txbNewUser.Text)

            TotalUsers += 1
            mnuDelete.Enabled = True
            ' Returns to the shorter layout once the user is added.
            Me.Size = New Size(422, 261)
        End If
    End Sub

    Public Function Encript(ByVal thisString As String) As String
        ' Encript and Decript build Simple3Des from the same key text, so the output of
        ' SaveChanges can be read back by frmLogin_Load.
        Dim DES As New Simple3Des("cuBBie")
        Encript = DES.EncryptData(thisString)
    End Function

    Public Function Decript(ByVal thisString As String) As String
        Dim DES As New Simple3Des("cuBBie")
        Decript = ""
        Try
            Decript = DES.DecryptData(thisString)
        Catch ex As System.Security.Cryptography.CryptographicException
            MessageBox.Show("The input string did not decript properly.", "Decription Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Function

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        btnOK.Text = "Delete User"
        btnOK.BackColor = Color.Red
        btnOK.ForeColor = Color.White
        ' Only sets the mode. The deletion itself happens in OK_Click when the button is clicked.
        DeleteingUser = True
        MessageBox.Show("Select the user to delete, enter the user password, then click the Delete button.", "Delete User", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub
End Class
End Namespace
