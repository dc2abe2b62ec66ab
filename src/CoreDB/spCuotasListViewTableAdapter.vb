Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spCuotasListViewTableAdapter
        ''' <summary>
        ''' Any arguments are accepted, and every call throws NotImplementedException without
        ''' returning anything.
        ''' </summary>
        Public Function spCuotasPrestamoIDListView(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
    End Class

End Namespace
