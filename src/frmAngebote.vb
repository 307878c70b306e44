Imports System.Data.SqlClient
Imports FENLAFEN.Modul_Mail_Senden
Imports FENLAFEN.clsMsgBox
Imports FENLAFEN.modMain
Imports FENLAFEN.modGeneric
Imports FENLAFEN.modSQL
Imports FENLAFEN.modErrorHandling

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAngebote
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTssAnzahlKundenDS_drei_Angebote As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblTssAnzahlKundenDS_Summe_Angebote As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Each show button carries the suffix of the offer slot it belongs to. The change buttons
    ''' below follow the same pairing.
    ''' </summary>
    Friend WithEvents cmdAnzeigen3 As System.Windows.Forms.Button
    Friend WithEvents cmdAnzeigen2 As System.Windows.Forms.Button
    Friend WithEvents cmdAnzeigen1 As System.Windows.Forms.Button
    Friend WithEvents txtMatchcode As System.Windows.Forms.TextBox
    Friend WithEvents lblMatchcode As System.Windows.Forms.Label
    Friend WithEvents lblAngebot As System.Windows.Forms.Label
    ''' <summary>
    ''' Umlauts are valid in Visual Basic identifiers, so names such as cmdÄndern1 must be kept
    ''' exactly as written wherever they are referenced.
    ''' </summary>
    Friend WithEvents cmdÄndern3 As System.Windows.Forms.Button
    Friend WithEvents cmdÄndern2 As System.Windows.Forms.Button
    Friend WithEvents cmdÄndern1 As System.Windows.Forms.Button
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents cmdGundlach As System.Windows.Forms.Button
    Friend WithEvents gbxReifenSuchen As System.Windows.Forms.GroupBox
    Friend WithEvents dgvReifenSuche As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Two grids sit beside the customer grid: dgvReifenSuche and dgvPassendeReifen. Each has its
    ''' own WithEvents field, so their events are handled separately.
    ''' </summary>
    Friend WithEvents dgvPassendeReifen As System.Windows.Forms.DataGridView
    Friend WithEvents lblSucheStückZahlReifen As System.Windows.Forms.Label
    Friend WithEvents cboSucheStückZahlReifen As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Only slots 3 and 2 of the tyre count family are declared here. txtAnAnzahl1 sits further
    ''' down, so a search for the family must cover both places.
    ''' </summary>
    Friend WithEvents txtAnAnzahl3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnAnzahl2 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAnTeilenummer2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnTeilenummer3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAnTeilenummer1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ToolStripProgressBar is a strip item, not a Control. Its value changes show only while its
    ''' owning strip is visible.
    ''' </summary>
    Friend WithEvents pbToolStripAngeboteErstellen As System.Windows.Forms.ToolStripProgressBar

    ''' <summary>
    ''' These radio buttons are typed without the namespace prefix the other fields use. Windows
    ''' Forms unchecks one automatically when the other is checked only if both sit in the same
    ''' container.
    ''' </summary>
    Friend WithEvents optGanzjahr As RadioButton
    Friend WithEvents optSaison As RadioButton
    Friend WithEvents cmdEnergylabelAufrufen As System.Windows.Forms.Button
    ''' <summary>
    ''' Each ToolStripMenuItem below is declared WithEvents on its own, so a Click handler can
    ''' target a single menu entry. Nested entries appear only once they are added to their parent's
    ''' DropDownItems.
    ''' </summary>
    Friend WithEvents ms As System.Windows.Forms.MenuStrip
    Friend WithEvents smiAngebot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAngebotAnzeigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAngebotVersenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAlleAngebote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAlleAngeboteErstellen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAlleAngeboteDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiReifenAnzeigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiReifenListeAnzeigen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAlleAngeboteVersenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAngebotDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAngebotKundenreifen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiKundenReifenFelgeWechseln As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiKundenReifenSealÄndern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiKundenreifenDimensionÄndern As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is slot 1 of the tyre count family, separated from slots 2 and 3 declared above.
    ''' </summary>
    Friend WithEvents txtAnAnzahl1 As System.Windows.Forms.TextBox
    Friend WithEvents smiAngebotReifenanzahlÄndern As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiAngebotErstellen As System.Windows.Forms.ToolStripMenuItem

    'Wird für den Dataset der Angebote benötigt
    Dim m_drKundenAngebot As DataRow
    ''' <summary>
    ''' As a String field without an initializer, it holds Nothing, not an empty string, until code
    ''' assigns it.
    ''' </summary>
    Dim m_strTrennzeichen As String
    ''' <summary>
    ''' Starts at 0 until assigned, so 0 can't be told apart from a customer value of 0 by this
    ''' field alone.
    ''' </summary>
    Dim m_intKundenID As Integer
    ''' <summary>
    ''' Starts as False, so the form reads as not whole-year until something sets it.
    ''' </summary>
    Dim m_bolGanzjahr As Boolean

    ''' <summary>
    ''' Like the separator field, it holds Nothing rather than an empty string before its first
    ''' assignment.
    ''' </summary>
    Dim m_strTempSaison As String

    'Menüdialoge
    Dim dlgMenüAngebotFelgenWechsel As frmAngebotMenüFelgenWechsel
    ''' <summary>
    ''' These four dialog fields are declared without New, so each holds Nothing until a dialog
    ''' instance is assigned. Code that uses one must create it first or check it for Nothing.
    ''' </summary>
    Dim dlgMenüAngebotSealÄndern As frmAngebotMenüSeal
    Dim dlgMenüAngebotAnzhalReifenÄndern As frmAngebotMenüAnzahlReifen
    Dim dlgMenüAngebotDimensionÄndern As frmAngebotMenüDimension

End Class
