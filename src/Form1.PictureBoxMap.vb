' Declares a public picture box field on the form, wired for event handling.
Option Strict Off
Option Explicit On
Imports Microsoft.WindowsCE.Forms
Imports VB = Microsoft.VisualBasic

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods attach to this control's events through Handles clauses.
    ''' </summary>
    Public WithEvents PictureBoxMap As System.Windows.Forms.PictureBox
End Class
