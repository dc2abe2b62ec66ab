Namespace Global.CoreBase
    Partial Public Class cuotasView
        ''' <summary>
        ''' Every property except cuotaNumero is typed Object, so it may hold Nothing or DBNull and
        ''' callers must test and cast its value before using it.
        ''' </summary>
        Public Property abonoACosto As Object
        Public Property abonoASeguros As Object
        Public Property abonoMoratorio As Object
        Public Property abonosAMoras As Object
        Public Property costoCuotaID As Object
        Public Property cuotaAbono As Object
        Public Property cuotaDescuento As Object
        Public Property cuotaEstado As Object
        Public Property cuotaID As Object
        ''' <summary>
        ''' This is the only strongly typed member; as a Short it defaults to 0 and cannot hold
        ''' Nothing or DBNull.
        ''' </summary>
        Public Property cuotaNumero As Short
        Public Property DescuentosMoratorios As Object
        Public Property fechaSaldado As Object
        Public Property montoMoratorio As Object
        Public Property montoPago As Object
        Public Property moraCuotaID As Object
        Public Property pagoCobrado As Object
        Public Property recibo As Object
        Public Property seguroCuotaID As Object
        Public Property seguroCuotaNumero As Object
        Public Property showAbono As Object
        Public Property totalCobrado As Object
    End Class

End Namespace
