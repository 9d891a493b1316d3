' Adds the TabPage6 tab page field to the partial Form1 class, in the Windows Forms designer
' region.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Threading
Imports System.ComponentModel
Imports AlexBmpSave
Imports System.Drawing
Imports System.Globalization.NumberFormatInfo
Imports System.Math
Imports System
Imports Microsoft.WindowsCE.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' WithEvents lets form methods handle this page's events through Handles clauses.
	''' </summary>
	Protected WithEvents TabPage6 As System.Windows.Forms.TabPage
#End Region

End Class
