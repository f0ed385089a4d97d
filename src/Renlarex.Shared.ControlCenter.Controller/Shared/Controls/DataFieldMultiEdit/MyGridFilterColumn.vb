Imports DevExpress.Xpf.Grid

Namespace [Shared].Controls.DataFieldMultiEdit

    ''' <summary>
    ''' The filter column that the list and tree views of the parts create for their columns
    ''' (AutoFilterHelper.CreateFilterColumn).
    ''' </summary>
    Public Class MyGridFilterColumn
        Inherits GridFilterColumn

        Public Sub New(column As ColumnBase, useDomainDataSourceRestrictions As Boolean, useWcfSource As Boolean)
            MyBase.New(column, useDomainDataSourceRestrictions, useWcfSource)
        End Sub

    End Class

End Namespace
