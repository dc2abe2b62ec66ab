Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spMorasTableAdapter
        ''' <summary>How many late fees of a loan are in a state.</summary>
        Public Function spMorasCountPrestamoIDEstado(ByVal prestamoID As String, ByVal estado As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM moras WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function
    End Class

    Partial Public Class spCostosLegalesTableAdapter
        ''' <summary>One cost of a loan by its ID (a table of one row, none when there is no such cost).</summary>
        Public Function spCostoLegalID(ByVal costoID As Integer) As prestamosDS.spCostosLegalesDataTable
            Return accesoDatos.llenar(New prestamosDS.spCostosLegalesDataTable, "SELECT * FROM costos_legales WHERE CostosLegalesID = @p0", costoID)
        End Function

        ''' <summary>How many costs of a loan are in a state.</summary>
        Public Function spCostosPrestamoIDEstadoCount(ByVal prestamoID As String, ByVal estado As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM costos_legales WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function
    End Class

    Partial Public Class spSegurosPagosTableAdapter
        ''' <summary>How many insurance charges of a loan are in a state.</summary>
        Public Function spSegurosPagosPrestamoIDEstadoCount(ByVal prestamoID As String, ByVal estado As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM seguros_pagos WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function
    End Class

    Partial Public Class spSolicitudesTableAdapter
        ''' <summary>One loan application by its ID (a table of one row, none when the loan has no application).</summary>
        Public Function spSolicitudID(ByVal solicitudID As Object) As prestamosDS.spSolicitudesDataTable
            Return accesoDatos.llenar(New prestamosDS.spSolicitudesDataTable, "SELECT * FROM solicitudes WHERE SolicitudID = @p0", If(IsDBNull(solicitudID), Nothing, solicitudID))
        End Function
    End Class

    Partial Public Class spCuotasTableAdapter
        ''' <summary>How many installments of a loan, not in a state, fell due between two dates.</summary>
        Public Function spCuotasAtrasadasEnCount(ByVal prestamoID As String, ByVal estado As Integer, ByVal desde As Date, ByVal hasta As Date, ByVal alDia As Date) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = @p0 AND Estado <> @p1 AND Fecha >= @p2 AND Fecha < @p3", prestamoID, estado, desde, hasta))
        End Function
    End Class
End Namespace

Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spImpuestosTableAdapter
        ''' <summary>How many taxes of a loan are in a state.</summary>
        Public Function spImpuestosPrestamoIDEstadoCount(ByVal prestamoID As String, ByVal estado As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM impuestos WHERE PrestamoID = @p0 AND Estado = @p1", prestamoID, estado))
        End Function
    End Class
End Namespace
