' Adds three public delegate types to the partial frmPresTent form, and each of them describes a
' Sub that takes no arguments and returns nothing.
Imports System
Imports System.Data.SqlClient
Imports CoreBase.loanQuery
Imports CoreDB
Imports CoreTypes
Imports coreTech
Imports CoreBase
Imports CoreBase.coreExternal
Imports System.Threading
Imports TalteNo.DocPortes
Imports Respaldos
Imports TalteNo.frmPasser
Imports System.Security.Permissions
Imports System.Security
Imports GlobalSuite
Imports TalteNo.PresTion
Imports ProBase
Imports System.Net.Mail
Imports FluentFTP


Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are nested types, so code outside the form must qualify them, for example as
    ''' frmPresTent.updateMaxloansEventHandler.
    ''' </summary>
    Public Delegate Sub updateMaxloansEventHandler()

    Public Delegate Sub checkSoporteEventHandler()
    Public Delegate Sub showCompartirEventHandler()

End Class
