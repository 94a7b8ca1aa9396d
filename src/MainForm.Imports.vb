Option Strict On
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.SqlClient
Imports System.Drawing.Brush
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.Net.Mail

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
