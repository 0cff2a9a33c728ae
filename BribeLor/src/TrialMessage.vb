''' <summary>
''' Shows a caller-supplied message and title with the version, the machine fingerprint and its
''' BIOS, base board, CPU and MAC parts, choosing the splash image by the accounting-module flag;
''' callers must set the public fields before the form loads.
''' </summary>
Public Class TrialMessage
    Public Message, Key, Title As String
    Private Sub MessageForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = g_VersionInfo
        ' Message and Title are read only here, so changing them after the form has loaded has no
        ' effect on the display.
        Label1.Text = Message
        Me.Text = Title
        TextBox1.Text = FingerPrint.FingerPrint.Value()

        txtBIOS.Text = FingerPrint.FingerPrint.biosIdString()
        txtBaseID.Text = FingerPrint.FingerPrint.baseIdString()
        txtCPUID.Text = FingerPrint.FingerPrint.cpuId()
        txtMAC.Text = FingerPrint.FingerPrint.macId()
        If g_bAccountingModule = False Then
            PictureEdit2.Image = My.Resources.retaila_splash
        Else
            PictureEdit2.Image = My.Resources.BribeLor_Splash
        End If
    End Sub
 
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing is the only action, and it leaves the form's result unset.
        Me.Close()
    End Sub
End Class
