Public Class frmRegistration

    Private passReturn As String = ""

    Public Sub New(PassAccessKey As String)
        InitializeComponent()
        txtAccessKey.Text = PassAccessKey
    End Sub

    ''' <summary>
    ''' Hides the base ShowDialog so the caller gets the key typed, or "" on Cancel.
    ''' </summary>
    Public Overloads Function ShowDialog() As String
        MyBase.ShowDialog()
        Return passReturn
    End Function

    Private Sub frmRegistration_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call ScreenChange(Me)
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        passReturn = Trim(txtKey.Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        passReturn = ""
        Me.Close()
    End Sub
End Class
