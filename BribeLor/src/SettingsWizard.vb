' When Finish is clicked, each wizard setting is saved as a Name/Value row in the Options table.
' Each setting is written with the same upsert: a scalar select on the name decides between an
' update and a positional insert. Text boxes are written only when not blank and are passed as
' @Value parameters. Radio choices are mapped to fixed strings. The logo is saved separately as
' bytes in BinaryOptions, options are reloaded, and WizardCompleted is written last.
Imports System.ComponentModel

Public Class SettingsWizard
    Private Sub SettingsWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Any exception in the sequence skips the remaining writes, shows its message, and still
    ''' closes the connection in Finally.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Dim db As New DBConn
        Dim Query As String = ""
        Try
            db.Open()

            ' Whitespace-only input skips the write and leaves any stored value as is; non-blank
            ' input is stored untrimmed.
            If txtBusinessTitle.Text.Trim <> String.Empty Then
                db.ClearParameters()
                db.AddParameter("@Value", txtBusinessTitle.Text)
                ' A Nothing result means no row with this name exists, so the two-value insert is
                ' used, relying on the Options column order being Name then Value.
                If db.ExecuteScalar("Select Value From Options Where Name='BusinessTitle' ") IsNot Nothing Then
                    db.ExecuteNonQuery("Update Options set Value=@Value Where Name='BusinessTitle'")
                Else
                    db.ExecuteNonQuery("Insert Into Options Values('BusinessTitle',@Value)")
                End If
            End If

            If txtAddressLine1.Text.Trim <> String.Empty Then
                db.ClearParameters()
                db.AddParameter("@Value", txtAddressLine1.Text)
                If db.ExecuteScalar("Select Value From Options Where Name='AddressLine1' ") IsNot Nothing Then
                    db.ExecuteNonQuery("Update Options set Value=@Value Where Name='AddressLine1'")
                Else
                    db.ExecuteNonQuery("Insert Into Options Values('AddressLine1',@Value)")
                End If
            End If

            If txtAddressLine2.Text.Trim <> String.Empty Then
                db.ClearParameters()
                db.AddParameter("@Value", txtAddressLine2.Text)
                If db.ExecuteScalar("Select Value From Options Where Name='AddressLine2' ") IsNot Nothing Then
                    db.ExecuteNonQuery("Update Options set Value=@Value Where Name='AddressLine2'")
                Else
                    db.ExecuteNonQuery("Insert Into Options Values('AddressLine2',@Value)")
                End If
            End If
            ' Clears the AddressLine2 @Value so the following literal-valued statements run
            ' without leftover parameters.
            db.ClearParameters()

            ' Both radios unchecked falls through to the last branch, e.g. Distribution off and
            ' General Store off stores "Pharmacy".
            Dim sBusinessCategory As String = IIf(rdDistribution.Checked, "Distribution", IIf(rdGeneralStore.Checked, "General Store", "Pharmacy"))
            If db.ExecuteScalar("Select Value From Options Where Name='BusinessCategory' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sBusinessCategory & "' Where Name='BusinessCategory'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('BusinessCategory','" & sBusinessCategory & "')")
            End If

            ' Each feature flag below is stored as "1" when its Yes radio is checked and "0"
            ' otherwise, so an unanswered pair saves "0".
            Dim sEnableAttributes As String = If(rdAttributesYes.Checked, "1", "0")
            If db.ExecuteScalar("Select Value From Options Where Name='EnableAttributes' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sEnableAttributes & "' Where Name='EnableAttributes'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('EnableAttributes','" & sEnableAttributes & "')")
            End If

            Dim sEnableManu As String = If(rdManuYes.Checked, "1", "0")
            If db.ExecuteScalar("Select Value From Options Where Name='EnableManufacturing' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sEnableManu & "' Where Name='EnableManufacturing'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('EnableManufacturing','" & sEnableManu & "')")
            End If

            Dim sEnableAccounting As String = If(rdAccYes.Checked, "1", "0")
            If db.ExecuteScalar("Select Value From Options Where Name='EnableAccounting' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sEnableAccounting & "' Where Name='EnableAccounting'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('EnableAccounting','" & sEnableAccounting & "')")
            End If

            Dim sEnableLocations As String = If(rdLocYes.Checked, "1", "0")
            If db.ExecuteScalar("Select Value From Options Where Name='EnableMultiLocation' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sEnableLocations & "' Where Name='EnableMultiLocation'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('EnableMultiLocation','" & sEnableLocations & "')")
            End If

            'Save images
            SaveCompanyLogo()

            ' Runs after all option rows and the logo are written but before WizardCompleted is
            ' set.
            Utility.GlobalOptions.LoadOptions()

            'At the end mark wizard as complete so that it doesnt run again
            Dim sValue As String = "1"
            ' Written last, so any failure earlier in the Try leaves the flag unset.
            If db.ExecuteScalar("Select Value From Options Where Name='WizardCompleted' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update Options set Value='" & sValue & "' Where Name='WizardCompleted'")
            Else
                db.ExecuteNonQuery("Insert Into Options Values('WizardCompleted','" & sValue & "')")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Stores the picture's bytes under CompanyLogo in BinaryOptions on its own connection. Its
    ''' errors are shown but not rethrown, so the Finish handler continues to WizardCompleted even
    ''' if the logo save fails.
    ''' </summary>
    Sub SaveCompanyLogo()
        ' With no image loaded nothing is written, so a previously stored logo is kept.
        If PictureEditLogo.Image Is Nothing Then Exit Sub
        'Logo
        Dim barrImageData() As Byte = Nothing
        Dim ms As New System.IO.MemoryStream

        ' Saving with the image's RawFormat keeps the bytes in the image's original encoding
        ' rather than converting them.
        PictureEditLogo.Image.Save(ms, PictureEditLogo.Image.RawFormat)
        barrImageData = ms.ToArray()
        ms.Close()

        Dim db As New DBConn
        Try
            db.Open()

            db.ClearParameters()
            db.AddParameter("@Logo", barrImageData)

            If db.ExecuteScalar("Select Value From BinaryOptions Where Name='CompanyLogo' ") IsNot Nothing Then
                db.ExecuteNonQuery("Update BinaryOptions set Value=@Logo Where Name='CompanyLogo'")
            Else
                db.ExecuteNonQuery("Insert Into BinaryOptions Values('CompanyLogo',@Logo)")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            db.Close()
        End Try
    End Sub


    Private Sub btnBrowsePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsePicture.Click
        ' The chosen image is only persisted when Finish calls SaveCompanyLogo.
        PictureEditLogo.LoadImage()
    End Sub

End Class
