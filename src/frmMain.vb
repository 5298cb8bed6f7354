' Declares the state of a Windows Forms main form: string fields for a path, a serial port name
' and a baud rate, counters and flags, plus file dialogs, list column headers and menu controls
' declared WithEvents. Public fields can be read and written from outside the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Dim fileReader As String
    Dim m_strPath As String
    Dim m_strOperadora As String
    ''' <summary>
    ''' Port name and baud rate are both kept as strings, so any numeric use needs a conversion.
    ''' </summary>
    Public m_strPortaSerial As String
    Public m_strBaudSerial As String
    Public i_flagdados As Integer
    ''' <summary>
    ''' As a Byte, this counter can hold only values from 0 to 255.
    ''' </summary>
    Dim contMsg As Byte
    Public Checksum As Long

    ''' <summary>
    ''' Four independent Boolean flags, each False until set.
    ''' </summary>
    Public entradaUsada1 As Boolean
    Public entradaUsada2 As Boolean
    Public entradaUsada3 As Boolean
    Public entradaUsada4 As Boolean

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmTelefones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator

End Class
