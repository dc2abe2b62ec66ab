Namespace Global.coreTech
    ''' <summary>An identification document format as the loan search lists it, named by its format.</summary>
    Public Class IDFormat
        Public ReadOnly IDFormatRow As CoreDB.spIDCardsDS.spIDFormatsRow

        Public Sub New(ByVal fila As CoreDB.spIDCardsDS.spIDFormatsRow)
            IDFormatRow = fila
        End Sub

        Public Overrides Function ToString() As String
            Return CStr(IDFormatRow.Nombre)
        End Function
    End Class
End Namespace
