''' <summary>
''' Utility groups small shared types used across the program: a record for one voucher account
''' line, enums for invoice paper layouts, and GlobalOptions, which holds process-wide settings.
''' GlobalOptions.LoadOptions opens one DBConn, reads each setting from the Options table one row at
''' a time by name (and the logo from BinaryOptions), and stores the results in shared fields or
''' global flags. A missing row comes back as Nothing and is replaced by a per-setting default. Code
''' that reads these shared values sees only what the most recent LoadOptions call stored, so it
''' should run before they are used.
''' </summary>
Public Class Utility

    ''' <summary>
    ''' One account line with its own debit and credit amounts; the constructor copies each argument
    ''' into the field of the same name and checks nothing.
    ''' </summary>
    Public Class AccountInfoForVoucher
        Public AccountCode As String
        Public AccountName As String
        Public Memo As String
        Public Debit As Double
        Public Credit As Double

        Public Sub New(ByVal AccountCode As String, _
                       ByVal AccountName As String, _
                       ByVal Memo As String, _
                       ByVal Debit As Double, _
                       ByVal Credit As Double)
            Me.AccountCode = AccountCode
            Me.AccountName = AccountName
            Me.Memo = Memo
            Me.Debit = Debit
            Me.Credit = Credit
        End Sub
    End Class

    ''' <summary>
    ''' LoadOptions only ever assigns A4 or Thermal to InvoicePageType; the two sized members are
    ''' never chosen there.
    ''' </summary>
    Public Enum InvoiceType
        A4
        Thermal
        Thermal_30_Inches
        Thermal_35_Inches
    End Enum
    Public Enum ThermalInvoiceSize
        Thermal_25_Inches
        Thermal_30_Inches
        Thermal_35_Inches
    End Enum

    ''' <summary>
    ''' Shared fields hold settings for the whole process and are overwritten each time LoadOptions
    ''' runs; until then they hold their declared initial values or type defaults.
    ''' </summary>
    Public Class GlobalOptions
        Public Shared BusinessTitle As String
        Public Shared AddressLine1 As String
        Public Shared AddressLine2 As String
        Public Shared LicenseNumber As String
        Public Shared AttributesSequence As String = String.Empty
        Public Shared Terms As String
        Public Shared LeftMargins As Double
        Public Shared TopMargins As Double
        Public Shared Logo As Image
        Public Shared InvoicePageType As InvoiceType
        Public Shared ThermalInvoicePageSize As ThermalInvoiceSize
        ''' <summary>
        ''' These four flags are instance fields, so the shared LoadOptions cannot set them and they
        ''' stay False unless an instance is changed elsewhere.
        ''' </summary>
        Public bEnableMultiLocation As Boolean = False
        Public bEnabledManufacturing As Boolean = False
        Public bEnableAccountingModule As Boolean = False
        Public bEnableItemAttributes As Boolean = False
        Public Shared bItemAttributes As Boolean
        Public Shared BarcodeField As String
        Public Shared ProductCodeField As String
        Public Shared DiscountDisableOnNewSale As String
        ''' <summary>
        ''' 90 is both the initial value and the fallback LoadOptions uses when the ExpiryDays row
        ''' is missing.
        ''' </summary>
        Public Shared ExpiryDays As Long = 90
        Public Shared SaleReturnDeductionPercentage As Double
        Public Shared StickerHeight As Double

        ''' <summary>
        ''' It loads the global system option and set it to proper variable.
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub LoadOptions()

            ' oValue holds each raw scalar before it is converted, so a missing row can be
            ' detected as Nothing.
            Dim Sql As String
            Dim oValue As Object
            Dim db As New DBConn

            Try
                ' All queries below share this one open connection, which the Finally block closes
                ' even when a read throws.
                db.Open()

                Sql = "Select Value From Options Where Name='BusinessTitle' "
                BusinessTitle = db.ExecuteScalar(Sql)


                Sql = "Select Value From Options Where Name='AddressLine1' "
                AddressLine1 = db.ExecuteScalar(Sql)

                Sql = "Select Value From Options Where Name='AddressLine2' "
                AddressLine2 = db.ExecuteScalar(Sql)
                Sql = "Select Value From Options Where Name='LicenseNo' "
                LicenseNumber = db.ExecuteScalar(Sql)


                Sql = "Select Value From Options Where Name='Terms' "
                Terms = db.ExecuteScalar(Sql)
                Sql = "Select Value From Options Where Name='LeftMargin' "
                oValue = db.ExecuteScalar(Sql)
                ' If() with a second operand turns a missing row (Nothing) into 0 before the value
                ' is converted to Double.
                LeftMargins = If(oValue, 0)
                Sql = "Select Value From Options Where Name='TopMargin' "
                oValue = db.ExecuteScalar(Sql)
                TopMargins = If(oValue, 0)

                Sql = "Select Value From Options Where Name='SaleReturnDeductionPercentage' "
                oValue = db.ExecuteScalar(Sql)
                SaleReturnDeductionPercentage = If(oValue, 0)

                oValue = db.ExecuteScalar("Select Value From Options Where Name='ExpiryDays'")
                ExpiryDays = If(oValue, 90)

                '************Load Logo************
                oValue = db.ExecuteScalar("Select Value From BinaryOptions Where Name='CompanyLogo'")
                ' Both Nothing (no row) and DBNull (row with an empty value) leave Logo as
                ' Nothing, so code printing the logo must allow for it.
                If Not oValue Is Nothing And Not oValue Is DBNull.Value Then
                    ' The stream is left open because Image.FromStream needs its source stream to
                    ' stay open for as long as the image is used.
                    Dim mstream As New System.IO.MemoryStream(CType(oValue, Byte()))
                    Logo = Image.FromStream(mstream)
                Else
                    Logo = Nothing
                End If

                Sql = "Select Value From Options Where Name='InvoicePageSize' "
                oValue = db.ExecuteScalar(Sql)

                ' A missing row selects the 2.5 inch size; "3.0" and "3.5" must match exactly, so
                ' "3" leaves the size at its previous value.
                If oValue Is Nothing OrElse oValue.ToString = "2.5" Then
                    ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_25_Inches
                ElseIf oValue.ToString = "3.0" Then
                    ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_30_Inches
                ElseIf oValue.ToString = "3.5" Then
                    ThermalInvoicePageSize = ThermalInvoiceSize.Thermal_35_Inches
                Else
                    ' This assignment does not decide the final layout, because the
                    ' InvoicePageType block below always overwrites InvoicePageType.
                    InvoicePageType = InvoiceType.A4
                End If

                Sql = "Select Value From Options Where Name='InvoicePageType' "
                oValue = db.ExecuteScalar(Sql)

                ' Any stored value other than "Thermal", for example "A4", selects A4; only a
                ' missing row or "Thermal" gives Thermal.
                If oValue Is Nothing OrElse oValue.ToString = "Thermal" Then
                    InvoicePageType = InvoiceType.Thermal
                Else
                    InvoicePageType = InvoiceType.A4
                End If

                Sql = "Select Value From Options Where Name='StickerSize' "
                oValue = db.ExecuteScalar(Sql)

                ' A value matching none of these four strings leaves LabelPrinterType unchanged
                ' from before the call.
                If oValue Is Nothing OrElse oValue.ToString = "StickerThermal" Then
                    LabelPrinterType = LabelPrinters.Thermal
                ElseIf oValue.ToString = "StickerA4" Then
                    LabelPrinterType = LabelPrinters.A4Stickers
                ElseIf oValue.ToString = "NameAndPrice" Then
                    LabelPrinterType = LabelPrinters.NameAndPrice
                ElseIf oValue.ToString = "ThreeStickers" Then
                    LabelPrinterType = LabelPrinters.ThreeStickers
                End If

                Sql = "Select Value From Options Where Name='BusinessCategory' "
                oValue = db.ExecuteScalar(Sql)

                ' A missing row means GeneralRetail; an unmatched category leaves BusinessType as
                ' it was. The item attribute count below depends on this result, so this block
                ' must stay above it.
                If oValue Is Nothing OrElse oValue.ToString = "General Store" Then
                    BusinessType = BusinessTypes.GeneralRetail
                ElseIf oValue.ToString = "Pharmacy" Then
                    BusinessType = BusinessTypes.Pharmacy
                ElseIf oValue.ToString = "Distribution" Then
                    BusinessType = BusinessTypes.Distribution
                End If

                Sql = "Select Value From Options Where Name='AutomaticPartyLedgers'"
                oValue = db.ExecuteScalar(Sql)

                ' The Automatic*Ledgers flags default to on: a missing row or "1" gives True, and
                ' any other value such as "0" gives False.
                If oValue Is Nothing OrElse oValue.ToString = "1" Then
                    g_bAutomaticPartyLedgers = True
                Else
                    g_bAutomaticPartyLedgers = False
                End If

                Sql = "Select Value From Options Where Name='AutomaticBankLedgers' "
                oValue = db.ExecuteScalar(Sql)

                If oValue Is Nothing OrElse oValue.ToString = "1" Then
                    g_bAutomaticBankLedgers = True
                Else
                    g_bAutomaticBankLedgers = False
                End If


                Sql = "Select Value From Options Where Name='EnableAttributes' "
                oValue = db.ExecuteScalar(Sql)

                ' The Enable* flags default to off: a missing row or "0" gives False, and any
                ' other stored value, for example "1", gives True.
                If oValue Is Nothing OrElse oValue.ToString = "0" Then
                    g_bItemAttributes = False
                Else
                    g_bItemAttributes = True
                End If

                Sql = "Select Value From Options Where Name='EnableManufacturing' "
                oValue = db.ExecuteScalar(Sql)

                If oValue Is Nothing OrElse oValue.ToString = "0" Then
                    g_bManufacturing = False
                Else
                    g_bManufacturing = True
                End If

                Sql = "Select Value From Options Where Name='EnableAccounting' "
                oValue = db.ExecuteScalar(Sql)

                If oValue Is Nothing OrElse oValue.ToString = "0" Then
                    g_bAccountingModule = False
                Else
                    g_bAccountingModule = True
                End If

                Sql = "Select Value From Options Where Name='EnableMultiLocation' "
                oValue = db.ExecuteScalar(Sql)

                If oValue Is Nothing OrElse oValue.ToString = "0" Then
                    g_bMultiLocation = False
                Else
                    g_bMultiLocation = True
                End If

                Sql = "Select Value From Options Where Name='AutomaticInventoryLedgers' "
                oValue = db.ExecuteScalar(Sql)

                If oValue Is Nothing OrElse oValue.ToString = "1" Then
                    g_bAutomaticInventoryLedgers = True
                Else
                    g_bAutomaticInventoryLedgers = False
                End If
                ' For Distribution businesses the count is skipped and bItemAttributes keeps
                ' whatever value it held before.
                If BusinessType <> BusinessTypes.Distribution Then
                    Try
                        Dim CountSql As String = "Select Count(*) From ItemAttributes"
                        ' This count goes through ExecuteScalarQuery rather than the open db
                        ' connection, and it has its own Catch so a failure here sets the flag to
                        ' False without stopping the rest of the load.
                        Dim nItemAttributesCount As Integer = ExecuteScalarQuery(CountSql, Nothing)
                        ' bItemAttributes is True as soon as at least one ItemAttributes row
                        ' exists; with zero rows it is False.
                        If nItemAttributesCount > 0 Then
                            bItemAttributes = True
                        Else
                            bItemAttributes = False
                        End If
                    Catch ex As Exception
                        bItemAttributes = False
                    End Try
                End If

                Sql = "Select Value From Options Where Name='BarcodeField' "
                oValue = db.ExecuteScalar(Sql)
                ' Only a missing row is replaced with the default "1"; any row that is present is
                ' stored as it comes back from the query.
                If oValue Is Nothing Then
                    BarcodeField = "1"
                Else
                    BarcodeField = oValue
                End If

                Sql = "Select Value From Options Where Name='ProductCodeField' "
                oValue = db.ExecuteScalar(Sql)
                If oValue Is Nothing Then
                    ProductCodeField = "1"
                Else
                    ProductCodeField = oValue
                End If


                Sql = "Select Value From Options Where Name='StickerHight'"
                oValue = db.ExecuteScalar(Sql)
                ' A missing row gives a sticker height of 81.5; otherwise the stored value is
                ' converted to Double.
                If oValue Is Nothing Then
                    StickerHeight = 81.5
                Else
                    StickerHeight = oValue
                End If


                Sql = "Select Value From Options Where Name='DiscountDisableOnNewSale' "
                oValue = db.ExecuteScalar(Sql)
                If oValue Is Nothing Then
                    DiscountDisableOnNewSale = "0"
                Else
                    DiscountDisableOnNewSale = oValue
                End If

                Sql = "Select Value From Options Where Name='AttributesSequence' "
                oValue = db.ExecuteScalar(Sql)
                ' AttributesSequence is overwritten only when a row exists, so without one it
                ' keeps String.Empty or the value from an earlier load.
                If oValue IsNot Nothing Then
                    AttributesSequence = oValue.ToString
                End If
            Catch ex As Exception

                ' Any failure shows its message and skips every remaining option. Options read
                ' before the failure keep their new values, and the rest keep their previous ones.
                MsgBox(ex.Message)
            Finally
                db.Close()
            End Try

        End Sub
    End Class

End Class
