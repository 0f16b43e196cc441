' Declares the toolbar buttons, menu items, separators and message-box component of the main form,
' plus private working fields, all as members of the partial class Principale. The WithEvents
' members let methods marked with Handles clauses receive their events.
Imports OmniaIS

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    'Required by Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from any code in the assembly.
    ''' </summary>
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Vertici As System.Windows.Forms.ToolStripButton
    Friend WithEvents NumeroVertici As System.Windows.Forms.ToolStripButton
    Friend WithEvents CoordVertici As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpzioniDisegno As System.Windows.Forms.ToolStripButton
    Friend WithEvents OrigineAssi As System.Windows.Forms.ToolStripButton
    Friend WithEvents OrigineAssiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssiLimiti As System.Windows.Forms.ToolStripButton
    Friend WithEvents AssiLimitiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaStrati As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminaStratiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents m_stru_opz As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its type is OmniaIS.AppMsgMessageBox, so any Handles clause on it must match that type's
    ''' events.
    ''' </summary>
    Friend WithEvents c_msg_box As OmniaIS.AppMsgMessageBox
    Friend WithEvents FsMinimo1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FsMinimoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniDisegnoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcolatriceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoordinateFaldaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoordinateFalda As System.Windows.Forms.ToolStripButton
    Friend WithEvents NomeInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents NomeInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region " Variabili membro "
    ''' <summary>
    ''' In a class, a bare Dim is Private. These fields keep their values between calls: numbers
    ''' start at 0 and strings at Nothing until they are assigned.
    ''' </summary>
    Dim f_funatt As NumeroFunzione
    Dim f_indat As Integer
    Dim f_d0 As Double
    Dim f_d1 As Double
    Dim f_i0 As Integer
    Dim f_i1 As Integer
    Dim f_s0 As String
    Dim f_s1 As String
    ''' <summary>
    ''' With WithEvents, assigning a new instance moves any Handles-bound handlers to it
    ''' automatically. While the field is Nothing, no events arrive.
    ''' </summary>
    Dim WithEvents of_int As Interventi
    Dim WithEvents of_rin As ScaviRinterri
#End Region

End Class
