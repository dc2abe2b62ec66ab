Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spClientesTableAdapter
        Private Const columnas As String = "ClienteID, Nombres, Apellidos, Estado, IDFormatID, Identificacion, FechaDeNacimiento, Telefono, Direccion, CarteraPredeterminada, EmpleadoID, Fecha"

        ''' <summary>How many clients the company has.</summary>
        Public Function spClientesCount() As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM clientes"))
        End Function

        ''' <summary>The client with this ID (an empty table when there is none).</summary>
        Public Function spClienteID(ByVal clienteID As Integer) As ClientesDS.spClientesDataTable
            Return accesoDatos.llenar(New ClientesDS.spClientesDataTable, "SELECT " & columnas & " FROM clientes WHERE ClienteID = @p0", clienteID)
        End Function

        ''' <summary>Names and surnames of a client, empty when there is none.</summary>
        Public Function spClienteRetrieveNombre(ByVal clienteID As Integer) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT trim(Nombres || ' ' || Apellidos) FROM clientes WHERE ClienteID = @p0", clienteID))
        End Function

        ''' <summary>
        ''' The clients a search finds: by ID when the text is a number, otherwise by name, surname,
        ''' identification or telephone containing the text (without regard to case or to the
        ''' dashes and spaces in identifications and telephones). An empty text finds all.
        ''' </summary>
        Public Function spClientesBuscar(ByVal texto As String) As ClientesDS.spClientesDataTable
            texto = If(texto, "").Trim
            Dim soloDigitos As String = New String(texto.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray)
            Return accesoDatos.llenar(New ClientesDS.spClientesDataTable, "SELECT " & columnas & " FROM clientes WHERE CAST(ClienteID AS text) = @p0 OR " &
                                      "(Nombres || ' ' || Apellidos) ILIKE '%' || @p0 || '%' OR " &
                                      "(@p1 <> '' AND (regexp_replace(coalesce(Identificacion, ''), '[^[:alnum:]]', '', 'g') ILIKE '%' || @p1 || '%' OR " &
                                      "regexp_replace(coalesce(Telefono, ''), '[^[:alnum:]]', '', 'g') ILIKE '%' || @p1 || '%')) " &
                                      "ORDER BY Nombres, Apellidos", texto, soloDigitos)
        End Function

        ''' <summary>Another client that already has this identification of this format, if any.</summary>
        Public Function spClienteIdentificacion(ByVal idFormatID As Object, ByVal identificacion As String, ByVal exceptoClienteID As Integer) As ClientesDS.spClientesDataTable
            Return accesoDatos.llenar(New ClientesDS.spClientesDataTable, "SELECT " & columnas & " FROM clientes WHERE IDFormatID IS NOT DISTINCT FROM @p0 AND " &
                                      "regexp_replace(Identificacion, '[^[:alnum:]]', '', 'g') = regexp_replace(@p1, '[^[:alnum:]]', '', 'g') AND ClienteID <> @p2",
                                      idFormatID, identificacion, exceptoClienteID)
        End Function

        ''' <summary>Stores a new client and returns its ID.</summary>
        Public Function Insert(ByVal fila As ClientesDS.spClientesRow) As Integer
            Return CInt(accesoDatos.escalar("INSERT INTO clientes (Nombres, Apellidos, IDFormatID, Identificacion, FechaDeNacimiento, Telefono, Direccion, CarteraPredeterminada, EmpleadoID) " &
                                            "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) RETURNING ClienteID", valores(fila)))
        End Function

        ''' <summary>Stores the changes of a client.</summary>
        Public Function Update(ByVal fila As ClientesDS.spClientesRow) As Integer
            Dim v As New List(Of Object)(valores(fila)) From {fila.ClienteID}
            Return accesoDatos.ejecutar("UPDATE clientes SET Nombres = @p0, Apellidos = @p1, IDFormatID = @p2, Identificacion = @p3, FechaDeNacimiento = @p4, Telefono = @p5, " &
                                        "Direccion = @p6, CarteraPredeterminada = @p7, EmpleadoID = @p8 WHERE ClienteID = @p9", v.ToArray)
        End Function

        ''' <summary>How many loans name the client as debtor or co-debtor.</summary>
        Public Function spClientePrestamosCount(ByVal clienteID As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE ClienteID = @p0 OR GaranteID = @p0 OR PrestamoGID = @p0", clienteID))
        End Function

        ''' <summary>Removes a client and its contact data.</summary>
        Public Function Delete(ByVal clienteID As Integer) As Integer
            For Each tabla As String In {"direcciones", "telefonia", "email", "referencias"}
                accesoDatos.ejecutar("DELETE FROM " & tabla & " WHERE EntidadID = @p0 AND EntidadTipo = @p1", clienteID, coreTypes.Entidades.Clientes)
            Next
            accesoDatos.ejecutar("DELETE FROM empleo WHERE ClienteID = @p0", clienteID)
            Return accesoDatos.ejecutar("DELETE FROM clientes WHERE ClienteID = @p0", clienteID)
        End Function

        Private Shared Function valores(ByVal fila As ClientesDS.spClientesRow) As Object()
            Return {fila.Nombres, fila.Apellidos, fila.IDFormatID, fila.Identificacion, fila.FechaDeNacimiento, fila.Telefono, fila.Direccion, fila.CarteraPredeterminada, fila("EmpleadoID")}
        End Function
    End Class
End Namespace
