''' <summary>
''' Shows strSoftwareName and strCompanyName, which must be set before the form loads, in its
''' caption and labels; OK closes it.
''' </summary>
Public Class frmAbout

    Public strCompanyName As String
    Public strSoftwareName As String

    Private Sub frmAbout_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & strSoftwareName
        lblSoftwareName.Text = strSoftwareName
        lblCompanyName.Text = strCompanyName
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
