''' <summary>
''' Describes one data column: its category, column and display names, a validation rule,
''' visibility, the kind of editing control, a default value and a read-only flag. The constructor
''' copies each argument into its matching public field, and IsReadOnly is False when omitted.
''' </summary>
Public Class JellyEntityClass
    Public Category As String
    Public ColumnName As String
    Public ColumnDisplayName As String
    Public ValidationRule As JellyValidationRules
    Enum JellyValidationRules
        ''' <summary>
        ''' Explicit values starting at 0 keep each member's stored number fixed even if members are
        ''' reordered.
        ''' </summary>
        OptionalValue = 0
        NotEmpty = 1
        IsNumeric = 2
        IsNumericGreatherThanZero = 3
    End Enum
    Enum JellyFieldVisibility
        Show = 0
        Hide = 1
    End Enum
    Public Visble As JellyFieldVisibility
    Enum JellyControlTypes
        MemoExEdit = 0
        PickImage = 1
        Password = 2
        LookupEdit = 3
        TextBoxReadOnly = 4
        TextBoxUnicode = 5
        ComboBox = 6
        TextBox = 7
        CheckBox = 8
        Spin = 9
        DatePicker = 10
    End Enum

    Public ControlType As JellyControlTypes
    ''' <summary>
    ''' Typed as Object, so a default of any type, or Nothing, is kept without conversion.
    ''' </summary>
    Public DefaultValue As Object
    Public Sub New(ByVal Category As String, ByVal ColumnName As String, ByVal ColumnDisplayName As String, ByVal ValidationRule As JellyValidationRules, ByVal Visble As JellyFieldVisibility, ByVal ControlType As JellyControlTypes, ByVal DefaultValue As Object, Optional ByVal IsReadOnly As Boolean = False)
        Me.Category = Category
        Me.ColumnName = ColumnName
        Me.ColumnDisplayName = ColumnDisplayName
        Me.ValidationRule = ValidationRule
        Me.Visble = Visble
        Me.ControlType = ControlType
        Me.DefaultValue = DefaultValue
        Me.IsReadonly = IsReadOnly
    End Sub

    Public IsReadonly As Boolean
End Class
