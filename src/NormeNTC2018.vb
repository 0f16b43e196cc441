' Declares the designer-maintained half of a partial Windows Forms form: a Dispose override, the
' form's controls, and private fields. The controls are labels, text boxes, a tab page, a check
' box, a group box, two radio buttons and one OmniaIS.CtrNumero. The fields hold many Double
' coefficients, a calculation approach, subsoil and topographic category values, a string, an
' integer and two flags. The Imports lets members of that namespace be named without
' qualification.
Imports OmniaIS.NorNTC17gen18

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NormeNTC2018
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no container-owned components, so the
        ' check avoids calling Dispose on Nothing; these managed components are released only on
        ' an explicit Dispose call, not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whatever the value of disposing, so the Form's own cleanup of its
        ' handle and child controls still happens when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the other half of the class bind to these controls through
    ''' Handles clauses, and Friend exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txt_tds As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txt_tpo As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txt_mmr As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txt_mcp As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txt_msc As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents cb_khper As System.Windows.Forms.CheckBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txt_rs As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' Several text boxes come in pairs whose second name adds an s, such as txt_msc and txt_mscs,
    ''' matching the paired coefficient fields further down.
    ''' </summary>
    Friend WithEvents txt_mmrs As System.Windows.Forms.TextBox
    Friend WithEvents txt_mcps As System.Windows.Forms.TextBox
    Friend WithEvents txt_mscs As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txt_cs As System.Windows.Forms.TextBox
    Friend WithEvents txt_cus As System.Windows.Forms.TextBox
    Friend WithEvents txt_fis As System.Windows.Forms.TextBox
    Friend WithEvents txt_gammas As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the other txt_ fields, txt_bs is typed as the custom OmniaIS.CtrNumero control rather
    ''' than a TextBox.
    ''' </summary>
    Friend WithEvents txt_bs As OmniaIS.CtrNumero
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_rifsi_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_rifsi_0 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Class-level Dim fields are Private; until assigned, the Doubles are 0, the Booleans False
    ''' and the String Nothing.
    ''' </summary>
    Dim b_eventoff As Boolean
    Dim bk_ntc18_appro As ApprocciNTC18 ' approccio utilizzato nel calcolo
    Dim bk_ntc18_ute_nome As String
    ' coeff. parziali
    Dim bk_ntc18_gammac As Double
    Dim bk_ntc18_gammacu As Double
    Dim bk_ntc18_gammafi As Double
    Dim bk_ntc18_gammag As Double
    Dim bk_ntc18_gammacs As Double
    Dim bk_ntc18_gammacus As Double
    Dim bk_ntc18_gammafis As Double
    Dim bk_ntc18_gammags As Double
    ''' <summary>
    ''' Several coefficient names have a counterpart ending in s, for example gamper and gampers,
    ''' while gammaa, csia, gammap, csip and the gammat fields have none.
    ''' </summary>
    Dim bk_ntc18_gamper As Double
    Dim bk_ntc18_gamvar As Double
    Dim bk_ntc18_gampers As Double
    Dim bk_ntc18_gamvars As Double
    Dim bk_ntc18_gammar As Double
    Dim bk_ntc18_gammars As Double
    Dim bk_ntc18_gammaa As Double
    Dim bk_ntc18_csia As Double
    Dim bk_ntc18_gammap As Double
    Dim bk_ntc18_csip As Double
    Dim bk_ntc18_gammatpo As Double
    Dim bk_ntc18_gammatds As Double
    Dim bk_ntc18_gammatrt As Double
    Dim bk_ntc18_gammamsc As Double
    Dim bk_ntc18_gammamcp As Double
    Dim bk_ntc18_gammammr As Double
    Dim bk_ntc18_gammamscs As Double
    Dim bk_ntc18_gammamcps As Double
    Dim bk_ntc18_gammammrs As Double
    Dim bk_ntc18_fo As Double
    Dim bk_ntc18_ag As Double
    ''' <summary>
    ''' These two fields use types that are named without qualification here.
    ''' </summary>
    Dim bk_ntc18_catsot As CategoriaSottosuolo
    Dim bk_ntc18_cattop As CategoriaTopografica
    Dim bk_cappav As Integer
    Dim bk_khper As Boolean
    Dim bk_khute As Double


End Class
