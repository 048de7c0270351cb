Imports bbpdaapi
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Partial Public Class MchChitFrm
   Inherits System.Windows.Forms.Form

End Class
