''' <summary>
''' Shows a small password prompt over a caller's form and reports the typed text through the public
''' Password field and the outcome through DialogResult. OpenDialog sizes and lays out the controls,
''' then shows the box without blocking. The visibility handler then moves the box to the mouse
''' cursor and disables and dims the caller's form, and undoes both when the box hides. OK copies
''' the text into Password before hiding, while Cancel leaves Password as it was.
''' </summary>
Public Class PasswordDialogBox
    Inherits Form

    Private WithEvents tbox_Password As New TextBox With {.PasswordChar = "*"c, .Parent = Me}
    Private WithEvents lbl_Message As New Label With {.Parent = Me}
    Private WithEvents btn_Ok As New Button With {.Text = "OK", .Parent = Me}
    Private WithEvents btn_Cancel As New Button With {.Text = "Cancel", .Parent = Me}
    Private ParentForm As Form
    Public Password As String

    ' Business Logic ******************************************************************

    Public Sub OpenDialog(ByRef frm As Form)
        ParentForm = frm
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New Size(200, 130)
        StartPosition = FormStartPosition.Manual

        Me.Text = "Message from AudioMeter"
        ControlBox = False

        lbl_Message.Left = 10
        lbl_Message.Top = 10
        lbl_Message.Width = Me.Width - 10
        lbl_Message.Font = New Font("Arial", 11)
        lbl_Message.Text = "Please enter a password"

        tbox_Password.Top = 40
        tbox_Password.Left = 30
        tbox_Password.Width = 130

        ' Both buttons sit 5 pixels above the client area's bottom edge, with OK against the right
        ' edge and Cancel against the left.
        btn_Ok.Left = Me.ClientRectangle.Width - 5 - btn_Ok.ClientRectangle.Width
        btn_Ok.Top = Me.ClientRectangle.Height - 5 - btn_Ok.Height
        btn_Cancel.Left = 5
        btn_Cancel.Top = Me.ClientRectangle.Height - 5 - btn_Cancel.Height

        Show()
    End Sub
    Private Sub Me_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Me.Location = Cursor.Position
            ' This relies on OpenDialog having set ParentForm before Show raises VisibleChanged.
            ParentForm.Enabled = False
            ParentForm.Opacity = 0.3
        Else
            ParentForm.Enabled = True
            ParentForm.Opacity = 1
        End If
    End Sub
    ' Events ******************************************************************
    Private Sub okButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Ok.Click
        Password = tbox_Password.Text
        DialogResult = Windows.Forms.DialogResult.OK
        ' Hiding raises VisibleChanged, which re-enables and restores the caller's form.
        Me.Hide()
    End Sub

    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Cancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

End Class
