''' <summary>
''' Shows the public Message and Title fields, which must be set before the form loads, in its text
''' box and caption; the button closes it.
''' </summary>
Public Class MessageForm

    Public Message, Title As String

    Private Sub MessageForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtMessage.Text = Message
        Me.Text = Title
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
