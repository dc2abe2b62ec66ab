Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class Notificaciones
        ''' <summary>A notice or act in course and the states its confirmation and its voiding lead to.</summary>
        Private Shared ReadOnly siguienteEstado As New Dictionary(Of estadoDePrestamo, estadoDePrestamo()) From {
            {estadoDePrestamo.NotificaciónenCurso, {estadoDePrestamo.Notificado, estadoDePrestamo.NotificaciónAnulada}},
            {estadoDePrestamo.AdvertenciaEnCurso, {estadoDePrestamo.Advertido, estadoDePrestamo.AdvertenciaAnulada}},
            {estadoDePrestamo.DemandaEnCurso, {estadoDePrestamo.Demandado, estadoDePrestamo.DemandaAnulada}},
            {estadoDePrestamo.IntimacionEnCurso, {estadoDePrestamo.Intimado, estadoDePrestamo.IntimaciónAnulada}},
            {estadoDePrestamo.EmbargoEnCurso, {estadoDePrestamo.Embargado, estadoDePrestamo.Cumpliendo}}}

        ''' <summary>
        ''' Confirms that the notice (or embargo) in course was delivered on the date given; a cost
        ''' is charged to the loan as a legal cost.
        ''' </summary>
        Public Sub confirmarNotificacion(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal fecha As Date, ByVal costo As Decimal)
            ' enCurso throws when the loan is not in one of the five in-course states. In that
            ' case nothing is written and no cost is charged.
            Dim estado As estadoDePrestamo = enCurso(prestamo)
            ' Index 0 holds the confirmed state. For example, DemandaEnCurso becomes Demandado and
            ' EmbargoEnCurso becomes Embargado.
            prestamo.Estado = siguienteEstado(estado)(0)
            ' The caller's row is updated too, so it shows the new state without being reloaded.
            prestamo.EstadoModificado = fecha
            ' The stored modification date is the delivery date given, not the current time.
            accesoDatos.ejecutar("UPDATE prestamos SET Estado = @p1, EstadoModificado = @p2 WHERE PrestamoID = @p0", prestamo.PrestamoID, prestamo.Estado, fecha)
            ' A cost of zero or less adds no legal-cost row.
            If costo > 0 Then
                ' Numero counts per loan: the first cost gets 1, and a loan that already has 1 and
                ' 2 gets 3.
                accesoDatos.ejecutar("INSERT INTO costos_legales (PrestamoID, Numero, Fecha, Costo) VALUES (@p0, (SELECT COALESCE(MAX(Numero), 0) + 1 FROM costos_legales WHERE PrestamoID = @p0), @p1, @p2)",
                                     prestamo.PrestamoID, fecha, costo)
            End If
        End Sub

        ''' <summary>Voids the notice in course of a loan.</summary>
        Public Sub anularNotificacion(ByVal prestamoID As String)
            ' Unlike confirmarNotificacion, this method reads the loan fresh from the database by
            ' its ID, so it works without a loaded row.
            Dim prestamo As prestamosDS.spPrestamosRow = accesoDatos.llenar(New prestamosDS.spPrestamosDataTable, "SELECT * FROM prestamos WHERE PrestamoID = @p0", prestamoID).FirstOrDefault
            If prestamo Is Nothing Then Throw New Exception("No se encontró el Préstamo " & prestamoID & ".")
            ' Index 1 holds the voided state. An embargo in course goes back to Cumpliendo rather
            ' than to an annulled state. The database sets the date with now(), and no in-memory
            ' row is updated.
            accesoDatos.ejecutar("UPDATE prestamos SET Estado = @p1, EstadoModificado = now() WHERE PrestamoID = @p0", prestamoID, siguienteEstado(enCurso(prestamo))(1))
        End Sub

        Private Shared Function enCurso(ByVal prestamo As prestamosDS.spPrestamosRow) As estadoDePrestamo
            ' Estado is converted through CInt, so the number stored must match a member of
            ' estadoDePrestamo for the key lookup to succeed.
            Dim estado As estadoDePrestamo = CType(CInt(prestamo.Estado), estadoDePrestamo)
            If Not siguienteEstado.ContainsKey(estado) Then Throw New Exception("El Préstamo " & CStr(prestamo.PrestamoID) & " no tiene una notificación en curso.")
            Return estado
        End Function
    End Class
End Namespace
