''' <summary>
''' The employees in the record editor: login, password and role as VerifyLogin reads them, and the payable account
''' that EmployeePayment shows. Unticking Active takes an employee off the lists; nothing is deleted.
''' </summary>
Public Class EmployeeManager
    Inherits JellyEntityFormSimple

    ''' <summary>
    ''' The constructor only describes the form: table, key, fields, combo sources and lookup
    ''' sources. The base class JellyEntityFormSimple does the work with this setup.
    ''' </summary>
    Public Sub New()
        Title = "Employee Manager"
        Text = Title
        DBTableName = "EmployeeManager"
        ' EmployeeCode is the key column and is also the first field listed, with the IsNumeric
        ' rule.
        DBKeyColumnName = "EmployeeCode"
        bDisableDeleteButton = True

        ' The arguments are group, column name, caption, validation rule, visibility, control type
        ' and default value. The code field passes "MaxID" where the other fields pass a literal
        ' default.
        EntityList.Add(New JellyEntityClass("Employee", "EmployeeCode", "Code", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "MaxID"))
        EntityList.Add(New JellyEntityClass("Employee", "Name", "Name", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        ' Login and Password use OptionalValue, so an employee can be saved without them.
        EntityList.Add(New JellyEntityClass("Employee", "Login", "Login", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        EntityList.Add(New JellyEntityClass("Employee", "Password", "Password", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.Password, String.Empty))
        ' VerifyLogin knows "admin" and "salesperson"; any other role is a purchase person.
        EntityList.Add(New JellyEntityClass("Employee", "Role", "Role (admin, salesperson, purchase)", JellyEntityClass.JellyValidationRules.NotEmpty, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, "salesperson"))
        ' This LookupEdit is tied by its column name, PayableAccountCode, to the entry added to
        ' LookupEditInfoList at the end of the constructor.
        EntityList.Add(New JellyEntityClass("Employee", "PayableAccountCode", "Payable Account", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.LookupEdit, String.Empty))
        ' IsActive defaults to True, so a new employee starts out active.
        EntityList.Add(New JellyEntityClass("Employee", "IsActive", "Active", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.CheckBox, True))
        EntityList.Add(New JellyEntityClass("Contact", "Telephone", "Telephone", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        EntityList.Add(New JellyEntityClass("Contact", "Mobile", "Mobile", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        EntityList.Add(New JellyEntityClass("Contact", "Email", "Email", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        EntityList.Add(New JellyEntityClass("Contact", "Address", "Address", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        EntityList.Add(New JellyEntityClass("Contact", "City", "City", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.TextBox, String.Empty))
        ' The Country ComboBox is matched by column name to the ComboDBInfo entry below.
        EntityList.Add(New JellyEntityClass("Contact", "Country", "Country", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.ComboBox, String.Empty))
        ' Salary and Allowances use spin editors with the IsNumeric rule and a default of 0.
        EntityList.Add(New JellyEntityClass("Pay", "Salary", "Salary", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.Spin, 0))
        EntityList.Add(New JellyEntityClass("Pay", "Allowances", "Allowances", JellyEntityClass.JellyValidationRules.IsNumeric, JellyEntityClass.JellyFieldVisibility.Show, JellyEntityClass.JellyControlTypes.Spin, 0))
        ' Balance is hidden and read-only with a default of 0, so it cannot be typed in this form.
        EntityList.Add(New JellyEntityClass("Pay", "Balance", "Balance", JellyEntityClass.JellyValidationRules.OptionalValue, JellyEntityClass.JellyFieldVisibility.Hide, JellyEntityClass.JellyControlTypes.TextBoxReadOnly, 0))

        ' The Country combo is filled from the Country column of the Countries table.
        ComboInfoList.Add(New ComboDBInfo("Country", "Countries", "Country"))
        ' A lookup on the ChartOfAccounts table itself would list asset accounts only; payables are liabilities.
        LookupEditInfoList.Add(New LookupEditDBInfo("PayableAccountCode", "(Select Distinct AccountCode, Name From ChartOfAccounts Where AccountType='Liabilities') Liabilities", "AccountCode", "Name"))
    End Sub
End Class
