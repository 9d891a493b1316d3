' Declares the form's tab control and two tab pages as protected WithEvents fields, so Handles
' clauses in this class or subclasses can attach event handlers.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.reflection

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected WithEvents TabControl1 As System.Windows.Forms.TabControl
    Protected WithEvents TabPage3 As System.Windows.Forms.TabPage
    Protected WithEvents TabPage1 As System.Windows.Forms.TabPage
#End Region 
End Class
