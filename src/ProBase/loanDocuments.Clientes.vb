Imports System.IO
Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The client with this ID; Nothing when there is none.</summary>
        Public Function retrieveCliente(ByVal clienteID As Integer) As ClientesDS.spClientesRow
            Return spClientesTA.spClienteID(clienteID).FindByClienteID(clienteID)
        End Function

        ''' <summary>Folder under the user's documents where the program writes the files it opens.</summary>
        Public Shared Function carpetaDeDocumentos(ByVal carpeta As String) As String
            Dim ruta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Application.ProductName,
                                              If(carpeta, "").Trim.Replace("\"c, Path.DirectorySeparatorChar))
            Directory.CreateDirectory(ruta)
            Return ruta
        End Function

        ''' <summary>
        ''' Asks for a file and stores a copy of it for the entity (client, loan or application):
        ''' a scanned document, a guarantee photo, a contract… of the type given.
        ''' </summary>
        Public Sub cargarDigitalCopia(ByVal entidadID As Object, ByVal tipo As DigitalFilesTypes, ByVal entidad As Entidades, ByVal empleadoID As Integer,
                                      Optional ByVal prestamoID As Long = Long.MinValue, Optional ByVal esContrato As Boolean = False)
            Using dialogo As New OpenFileDialog With {.Title = "Copia de documento", .Filter = "Todos los archivos|*.*"}
                If dialogo.ShowDialog() <> DialogResult.OK Then Throw New Exception("La operación ha sido cancelada.")
                guardarCopia(If(prestamoID = Long.MinValue, entidadID, prestamoID), tipo, entidad, empleadoID, dialogo.FileName)
            End Using
        End Sub

        ''' <summary>Stores the file as a copy for the entity.</summary>
        Public Sub guardarCopia(ByVal entidadID As Object, ByVal tipo As DigitalFilesTypes, ByVal entidad As Entidades, ByVal empleadoID As Integer, ByVal archivo As String)
            accesoDatos.ejecutar("INSERT INTO copias_digitales (EntidadID, Entidad, Tipo, Nombre, Datos, EmpleadoID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 Convert.ToString(entidadID), entidad, tipo, Path.GetFileName(archivo), File.ReadAllBytes(archivo), empleadoID)
        End Sub

        ''' <summary>
        ''' Writes the stored copies of the entity (of one type, or all when tipo is not given) into
        ''' the folder under the user's documents and opens them; returns the files written. Says so
        ''' when there are none.
        ''' </summary>
        Public Function descargarDigitalCopia(ByVal entidadID As Object, ByVal carpeta As String, Optional ByVal entidad As Entidades = Entidades.Clientes,
                                              Optional ByVal tipo As Object = Nothing, Optional ByVal prestamoID As Long = Long.MinValue) As List(Of String)
            Dim copias As DataTable = accesoDatos.llenar(New DataTable, "SELECT Nombre, Datos FROM copias_digitales WHERE EntidadID = @p0 AND Entidad = @p1 AND (@p2 < 0 OR Tipo = @p2) ORDER BY CopiaID",
                                                        Convert.ToString(entidadID), entidad, If(tipo Is Nothing, -1, CInt(tipo)))
            Dim archivos As New List(Of String)
            If copias.Rows.Count = 0 Then
                Debug.debugg.handleMessage("No hay copias de documentos guardadas.")
                Return archivos
            End If
            Dim ruta As String = carpetaDeDocumentos(carpeta)
            For Each copia As DataRow In copias.Rows
                Dim archivo As String = Path.Combine(ruta, CStr(copia("Nombre")))
                File.WriteAllBytes(archivo, CType(copia("Datos"), Byte()))
                archivos.Add(archivo)
                abrir(archivo)
            Next
            Return archivos
        End Function

        Private Shared Sub abrir(ByVal archivo As String)
            Try
                Process.Start("Explorer.exe", """" & archivo & """")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, False, archivo)
            End Try
        End Sub

        ''' <summary>Writes the blank loan application form of the company and opens it; returns its file.</summary>
        Public Function formularioDeSolicitud() As String
            Dim campo = Function(nombre As String) "<tr><td>" & nombre & ":</td><td class='linea'></td></tr>"
            Dim html As New Text.StringBuilder
            html.Append("<html><head><meta charset='utf-8'><title>Formulario de Solicitud</title><style>body{font-family:sans-serif} td{padding:6px} td.linea{border-bottom:1px solid #000;width:420px}</style></head><body>")
            html.Append("<h2>" & Net.WebUtility.HtmlEncode(Convert.ToString(downloadParametro(Parametros.NombreDeEmpresa, "Nombre de Empresa"))) & "</h2><h3>Formulario de Solicitud de Préstamo</h3>")
            html.Append("<p>Fecha: ____________________</p><h4>Datos del " & Config.curConf.curConsumidor & "</h4><table>")
            For Each nombre As String In {"Nombres", "Apellidos", "Tipo de identificación", "Identificación", "Fecha de nacimiento", "Dirección", "Teléfono", "Email"}
                html.Append(campo(nombre))
            Next
            html.Append("</table><h4>Forma de ingreso</h4><table>")
            For Each nombre As String In {"Empresa", "Cargo", "Ingreso mensual"}
                html.Append(campo(nombre))
            Next
            html.Append("</table><h4>Referencias</h4><table>")
            For i As Integer = 1 To 2
                html.Append(campo("Nombre (" & i & ")")).Append(campo("Teléfono (" & i & ")")).Append(campo("Relación (" & i & ")"))
            Next
            html.Append("</table><h4>Préstamo solicitado</h4><table>")
            For Each nombre As String In {"Monto", "Cantidad de cuotas", "Frecuencia de pago", "Propósito", "Garantía", "Co-Deudor"}
                html.Append(campo(nombre))
            Next
            html.Append("</table><br><br><p>_______________________________<br>Firma del solicitante</p></body></html>")
            Dim archivo As String = Path.Combine(carpetaDeDocumentos("Formularios"), "Formulario de Solicitud.html")
            File.WriteAllText(archivo, html.ToString)
            abrir(archivo)
            Return archivo
        End Function
    End Class
End Namespace
