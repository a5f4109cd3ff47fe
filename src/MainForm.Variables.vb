Imports System.Threading
Imports Microsoft.Win32
Imports System.Management
Imports System.IO.BinaryReader
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
#Region "变量"

#End Region
End Class
