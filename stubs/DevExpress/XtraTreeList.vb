' Stand-in for DevExpress DevExpress.XtraTreeList: only the node type is named (a field type).
Namespace DevExpress.XtraTreeList.Nodes

    Public Class TreeListNode
    End Class

End Namespace
