' Adds one toolbar combo box field to the partial Application user control.
Imports System.Data.OleDb

Partial Public Class Application
    Inherits System.Windows.Forms.UserControl

#Region " Designer Windows Form Declarations "

    ''' <summary>
    ''' WithEvents lets Handles clauses bind this combo box's events.
    ''' </summary>
    Private WithEvents FontSizeBox As System.Windows.Forms.ToolStripComboBox
#End Region

End Class
