Option Explicit On
Imports System.Threading
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.Common
Imports Phidget21
Imports System.Management
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Metadata"

#End Region

End Class
