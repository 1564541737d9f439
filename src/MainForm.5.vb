Imports System
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.IO.Ports
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Management
Imports System.Configuration.ConfigurationManager
Imports System.Windows.Forms.CheckedListBox
Imports System.Net.Mail
Imports Phidgets
Imports Phidgets.Events

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"


    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this label, and reassigning the field moves those
    ''' handlers along.
    ''' </summary>
    Friend WithEvents Label47 As System.Windows.Forms.Label


#End Region

End Class
