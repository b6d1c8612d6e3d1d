Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Starksoft.Net.Ftp
Imports Ionic.Zip
Imports System.IO
Imports System.Math
Imports System.Threading.Thread

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

End Class
