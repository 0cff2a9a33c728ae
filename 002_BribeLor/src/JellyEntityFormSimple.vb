' Placeholder until its issue writes it (README, "Not done yet").
Public Class JellyEntityFormSimple
    Inherits DevExpress.XtraEditors.XtraForm
    Public Title As String = ""
    Public DBTableName As String = ""
    Public DBKeyColumnName As String = ""
    Public bDisableDeleteButton As Boolean
    Public EntityList As New List(Of JellyEntityClass)
    Public ComboInfoList As New List(Of ComboDBInfo)
    Public LookupEditInfoList As New List(Of LookupEditDBInfo)

    Public Enum ToastPosition
        ScreenCenter
        CurrentMousePosition
    End Enum

    Public Enum ToastIcon
        Information
        ErrorIcon
    End Enum
End Class

''' <summary>
''' EmployeePayment passes BottomRight as an account lookup's drop-down row count, where the other lookups pass 10.
''' </summary>
Public Enum ToastLocation
    BottomRight = 10
End Enum

''' <summary>
''' Fills the ComboBox editor of column PopulateForColumnName with the values of DBTableName.DBColumnName.
''' </summary>
Public Class ComboDBInfo
    Public PopulateForColumnName As String
    Public DBTableName As String
    Public DBColumnName As String

    Public Sub New(ByVal PopulateForColumnName As String, ByVal DBTableName As String, ByVal DBColumnName As String)
        Me.PopulateForColumnName = PopulateForColumnName
        Me.DBTableName = DBTableName
        Me.DBColumnName = DBColumnName
    End Sub
End Class

''' <summary>
''' Fills the LookUpEdit editor of column PopulateForColumnName from DBTableName, keeping ValueMember and showing DisplayMember.
''' </summary>
Public Class LookupEditDBInfo
    Public PopulateForColumnName As String
    Public DBTableName As String
    Public ValueMember As String
    Public DisplayMember As String

    Public Sub New(ByVal PopulateForColumnName As String, ByVal DBTableName As String, ByVal ValueMember As String, ByVal DisplayMember As String)
        Me.PopulateForColumnName = PopulateForColumnName
        Me.DBTableName = DBTableName
        Me.ValueMember = ValueMember
        Me.DisplayMember = DisplayMember
    End Sub
End Class
