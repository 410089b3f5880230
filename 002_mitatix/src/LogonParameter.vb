' Pairs a set of SAP RFC connection configuration parameters with a public Boolean connection
' flag, which any caller can change.
Imports System
Imports System.Management
Imports SAP.Middleware.Connector
Imports System.Environment
Imports ADODB
Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Public Class LogonParameter

    Public parameters As RfcConfigParameters

    ''' <summary>
    ''' Starts as False until some caller sets it.
    ''' </summary>
    Public connected As Boolean

End Class
