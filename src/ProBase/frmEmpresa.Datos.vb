Imports coreTypes
Imports CoreDB

Namespace Global.ProBase
    ''' <summary>
    ''' The company's data. As a new company (nuevaEmpresa) it also asks for the manager and the
    ''' administrator's user and password, and "Crear Empresa" creates the company database; for
    ''' the installed company it shows the stored data and saves the changes.
    ''' </summary>
    Partial Public Class frmEmpresa
        ''' <summary>
        ''' Defaults to True; only the constructor taking a curConf sets it False, which makes Shown
        ''' load stored data and the link save instead of create.
        ''' </summary>
        Public nuevaEmpresa As Boolean = True
        ''' <summary>Set when the form only asks the user to confirm the data (registration).</summary>
        Public confirmarDatos As Boolean = False

        Private ReadOnly oDataBase As DataBase
        ''' <summary>
        ''' Set only by the new-company constructor; whether it is non-empty becomes the last
        ''' argument of prepareDataBase.
        ''' </summary>
        Private ReadOnly cuentaSQL As String
        Friend WithEvents txtCodigo As New TextBox
        Friend WithEvents txtDireccion As New TextBox
        Friend WithEvents txtRNC As New TextBox
        Friend WithEvents txtTelefono As New TextBox
        Friend WithEvents txtCiudad As New TextBox
        Friend WithEvents txtPais As New TextBox
        Friend WithEvents txtNombres As New TextBox
        Friend WithEvents txtApellidos As New TextBox
        Friend WithEvents txtIdentificacion As New TextBox
        Friend WithEvents txtUsuario As New TextBox
        Friend WithEvents txtClave As New TextBox

        ''' <summary>A new company on this machine, created in the given country.</summary>
        Public Sub New(ByVal curPais As String, ByVal modo As modoDeCreacioDeEmpresa, ByVal cuentaSQL As String)
            ' Chains to the general constructor first, which assigns oDataBase and builds the
            ' layout; cuentaSQL can still be set afterwards because a ReadOnly field may be
            ' assigned anywhere in a constructor.
            Me.New(New DataBase("DATABASE_KEY_PLACEHOLDER", False), curPais)
            Me.cuentaSQL = cuentaSQL
        End Sub

        Public Sub New(ByVal oDataBase As DataBase, ByVal curPais As String)
            Me.oDataBase = oDataBase
            Text = "Empresa"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ' The list order is the on-screen order and each row is 28 pixels lower, so with 13
            ' fields the link sits at 20 + 13 * 28 = 384 and the client height is 50 + 13 * 28 =
            ' 414.
            Dim campos As New List(Of KeyValuePair(Of String, TextBox)) From {
                New KeyValuePair(Of String, TextBox)("Código:", txtCodigo), New KeyValuePair(Of String, TextBox)("Empresa:", txtEmpresa),
                New KeyValuePair(Of String, TextBox)("Dirección:", txtDireccion), New KeyValuePair(Of String, TextBox)("RNC:", txtRNC),
                New KeyValuePair(Of String, TextBox)("Teléfono:", txtTelefono), New KeyValuePair(Of String, TextBox)("Email:", txtEmail),
                New KeyValuePair(Of String, TextBox)("Ciudad:", txtCiudad), New KeyValuePair(Of String, TextBox)("País:", txtPais),
                New KeyValuePair(Of String, TextBox)("Encargado, nombres:", txtNombres), New KeyValuePair(Of String, TextBox)("Encargado, apellidos:", txtApellidos),
                New KeyValuePair(Of String, TextBox)("Cédula:", txtIdentificacion), New KeyValuePair(Of String, TextBox)("Usuario:", txtUsuario),
                New KeyValuePair(Of String, TextBox)("Clave:", txtClave)}
            For i As Integer = 0 To campos.Count - 1
                Dim etiqueta As New Label With {.Text = campos(i).Key, .Left = 12, .Top = 15 + i * 28, .Width = 140}
                campos(i).Value.SetBounds(156, 12 + i * 28, 260, 22)
                Controls.AddRange(New Control() {etiqueta, campos(i).Value})
            Next
            txtClave.PasswordChar = "*"c
            ' Only a default: for an installed company Shown replaces it with the stored Pais
            ' parameter and keeps it only when none is stored.
            txtPais.Text = curPais
            lnkCrearEmpresa.Text = "Crear Empresa"
            lnkCrearEmpresa.SetBounds(156, 20 + campos.Count * 28, 260, 20)
            Controls.Add(lnkCrearEmpresa)
            ClientSize = New Size(430, 50 + campos.Count * 28)
        End Sub

        ''' <summary>The installed company's data.</summary>
        Public Sub New(ByVal oConfig As Config.curConf, ByVal empresaID As Object, ByVal oDataBase As DataBase)
            Me.New(oDataBase, oConfig.curPais)
            nuevaEmpresa = False
        End Sub

        ''' <summary>
        ''' Builds the DataBase from the configuration's connection settings and passes no company
        ''' ID.
        ''' </summary>
        Public Sub New(ByVal oConfig As Config.curConf)
            Me.New(oConfig, Nothing, New DataBase("DATABASE_KEY_PLACEHOLDER", oConfig.dbConnect, oConfig.curPresTentCon))
        End Sub

        Private Sub frmEmpresa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            ' Code, ID card, user and password can be edited only while creating a company; for an
            ' installed one they are disabled.
            For Each campo As TextBox In {txtCodigo, txtIdentificacion, txtUsuario, txtClave}
                campo.Enabled = nuevaEmpresa
            Next
            If nuevaEmpresa Then Return
            txtEmpresa.Text = CStr(oDataBase.downloadParametro(Parametros.NombreDeEmpresa, ""))
            txtRNC.Text = CStr(oDataBase.downloadParametro(Parametros.idEmpresa, ""))
            txtEmail.Text = CStr(oDataBase.downloadParametro(Parametros.LaEmpresaEmail, ""))
            txtPais.Text = CStr(oDataBase.downloadParametro(Parametros.Pais, txtPais.Text))
            ' The address and the surname come from the lowest-ID office and employee, the same
            ' rows the save path updates through min(...).
            txtDireccion.Text = CStr(accesoDatos.escalar("SELECT Direccion FROM oficinas ORDER BY OficinaID LIMIT 1"))
            ' Numbered parameters are written back under the same numbers on save: 11 with the
            ' city, 12 with the telephone, 4 with the manager's first names.
            txtCiudad.Text = CStr(DataBase.leerParametro(11, ""))
            txtTelefono.Text = CStr(DataBase.leerParametro(12, ""))
            txtNombres.Text = CStr(DataBase.leerParametro(4, ""))
            ' Convert.ToString turns a null or DBNull result into an empty string.
            txtApellidos.Text = Convert.ToString(accesoDatos.escalar("SELECT Apellidos FROM empleados ORDER BY EmpleadoID LIMIT 1"))
        End Sub

        Private Sub lnkCrearEmpresa_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCrearEmpresa.LinkClicked
            Try
                ' In VB, comparing a String to Nothing also matches an empty string, so blank
                ' fields fail too; code, user and password are required only for a new company.
                If txtEmpresa.Text = Nothing OrElse txtPais.Text = Nothing OrElse (nuevaEmpresa AndAlso (txtCodigo.Text = Nothing OrElse txtUsuario.Text = Nothing OrElse txtClave.Text = Nothing)) Then
                    Debug.debugg.handleMessage("Complete los datos de la empresa antes de continuar.")
                    Return
                End If
                If nuevaEmpresa Then
                    ' The telephone fills two arguments, as do the city and the country; the first
                    ' user gets the Administrador role, and the identity document is fixed to
                    ' Cédula.
                    oDataBase.prepareDataBase(txtCodigo.Text, txtEmpresa.Text, txtDireccion.Text, txtRNC.Text, txtNombres.Text, txtApellidos.Text,
                                              txtTelefono.Text, txtTelefono.Text, RecursoRol.Administrador, txtEmail.Text, txtUsuario.Text, txtClave.Text,
                                              txtCiudad.Text, txtPais.Text, txtCiudad.Text, "Cédula", "cédula de identidad", txtIdentificacion.Text,
                                              Nothing, txtPais.Text, Nothing, cuentaSQL <> Nothing)
                    ' Runs after prepareDataBase has received all the form data; crearEmpresa
                    ' itself takes no arguments.
                    oDataBase.crearEmpresa()
                    Debug.debugg.handleMessage("La empresa " & txtEmpresa.Text & " ha sido creada.")
                Else
                    ' The name and the email are each saved twice, under their named parameter and
                    ' under numbers 9 and 10.
                    DataBase.guardarParametro(Parametros.NombreDeEmpresa, txtEmpresa.Text)
                    DataBase.guardarParametro(9, txtEmpresa.Text)
                    DataBase.guardarParametro(Parametros.idEmpresa, txtRNC.Text)
                    DataBase.guardarParametro(Parametros.LaEmpresaEmail, txtEmail.Text)
                    DataBase.guardarParametro(10, txtEmail.Text)
                    DataBase.guardarParametro(Parametros.Pais, txtPais.Text)
                    DataBase.guardarParametro(11, txtCiudad.Text)
                    DataBase.guardarParametro(12, txtTelefono.Text)
                    DataBase.guardarParametro(4, txtNombres.Text)
                    ' Updates the same lowest-ID employee and office that Shown read from.
                    accesoDatos.ejecutar("UPDATE empleados SET Nombres = @p0, Apellidos = @p1 WHERE EmpleadoID = (SELECT min(EmpleadoID) FROM empleados)", txtNombres.Text, txtApellidos.Text)
                    accesoDatos.ejecutar("UPDATE oficinas SET Direccion = @p0 WHERE OficinaID = (SELECT min(OficinaID) FROM oficinas)", txtDireccion.Text)
                End If
                ' Closes only when creating or saving finished; on an exception the error is
                ' logged and the form stays open.
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
