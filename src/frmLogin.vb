Imports System.Threading
Imports coreTypes.utiles
Imports coreTypes
Imports CoreDB.dataBaseAccess
Imports CoreDB.dataBaseAccess.pagoProveedores

Partial Public Class frmLogin
    Inherits Form

    Public nextSplash As New SplashScreen
    ''' <summary>
    ''' Declared WithEvents so any Handles oDataBase handlers attach when the constructor assigns
    ''' it.
    ''' </summary>
    Public WithEvents oDataBase As CoreDB.DataBase = Nothing
    Dim isAuthenticationReloaded As Boolean = False
    ''' <summary>
    ''' Fields created with New are built before the constructor body runs, so they exist even if
    ''' the Try block fails.
    ''' </summary>
    Private WithEvents autoOffice As New CoreBase.frmAutoOffice
    ''' <summary>
    ''' Stays single-user until something else assigns it.
    ''' </summary>
    Public curModoDeUso As modoDeUsos = modoDeUsos.MonoUsuario
    Dim foundConection As Boolean = False
    Private WithEvents oDBupdate As New CoreDB.DBUpdate
    Dim loginLoaded As Boolean = False
    Private WithEvents oFrmSize As CoreBase.frmSize = Nothing
    Private WithEvents oFrmAsistencia As CoreBase.frmAsistencia = Nothing
    Dim oConfig As New Config.curConf
    Private WithEvents oLoans As New loanBase.loanManager

    Sub New()

        ' Llamada necesaria para el diseñador.
        Try

            InitializeComponent()

            If Debug.debugg.repName <> Nothing Then
            End If

            ' If InitializeComponent or this connection throws, oDataBase stays Nothing and the
            ' form is still created, because the error is only logged. Later code must not assume
            ' a live database.
            oDataBase = New CoreDB.DataBase("LICENSE_KEY_PLACEHOLDER")

            ' Add any initialization after the InitializeComponent() call.

        Catch ex As Exception
            Debug.debugg.debugLog(ex, True, Nothing)
        End Try

    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose, never from the finalizer,
        ' where they may already be collected.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, whether or not disposing is set.
        MyBase.Dispose(disposing)
    End Sub

End Class
