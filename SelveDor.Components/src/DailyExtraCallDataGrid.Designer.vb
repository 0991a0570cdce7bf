Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Resources
Imports Deklarit.Helper
Imports Deklarit.Components

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DailyExtraCallDataGrid
	Inherits Deklarit.Components.DeklaritDataGrid
End Class
