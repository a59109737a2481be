' Declares the designer half of a Windows Forms window: its menu strip and menu items, group
' boxes, labels, list boxes, combo boxes, buttons, picture boxes and text boxes, plus private
' state for file reading, WMI lookups, counters and a serial port. Every control field and the
' port field is declared WithEvents, so handlers in the partial class can bind to them with
' Handles clauses. Option Strict On applies to the whole class, forbidding implicit narrowing
' conversions and late binding. Nothing here runs logic; the fields only hold references and
' values.
Option Strict On
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Drawing
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one, so replacing a control in
    ''' code keeps its handlers working.
    ''' </summary>
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents MainMenu As Windows.Forms.MenuStrip
    Friend WithEvents RFIDSchreibenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents KartenschreiberToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarteLesenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents KarteBeschreibenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents LizenzToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoftwareFreischaltenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents LizenzEingebenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents KonfomitätserklärungSendedatenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DokumentationToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents WartungToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebugToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DebugEndeToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMenu As Windows.Forms.GroupBox
    Friend WithEvents Hilfsvar As Windows.Forms.GroupBox
    Friend WithEvents Abbruch22 As Windows.Forms.Label
    Friend WithEvents USB_Verbindungen As Windows.Forms.GroupBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents USB_Port As Windows.Forms.Label
    Friend WithEvents Beschreibung As Windows.Forms.ListBox
    Friend WithEvents cmbPort As Windows.Forms.ListBox
    Friend WithEvents AnzVersuche As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents USB_ComPort As Windows.Forms.Label
    Friend WithEvents KarteSchreiben As Windows.Forms.GroupBox
    Friend WithEvents GeraeteNr As Windows.Forms.Label
    Friend WithEvents LicBusy2 As Windows.Forms.PictureBox
    Friend WithEvents einsAbbruch2 As Windows.Forms.Label
    Friend WithEvents einsAbbruch As Windows.Forms.Label
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents AusleseBefehl As Windows.Forms.Label
    Friend WithEvents BusyW As Windows.Forms.PictureBox
    Friend WithEvents zweiOK As Windows.Forms.PictureBox
    Friend WithEvents einsOK As Windows.Forms.PictureBox
    Friend WithEvents WriteNein As Windows.Forms.Button
    Friend WithEvents WriteJA As Windows.Forms.Button
    Friend WithEvents sechs As Windows.Forms.Label
    Friend WithEvents fuenf As Windows.Forms.Label
    Friend WithEvents BedienerName As Windows.Forms.TextBox
    Friend WithEvents BedienerName1 As Windows.Forms.Label
    Friend WithEvents Firma1 As Windows.Forms.Label
    Friend WithEvents zwei As Windows.Forms.Label
    Friend WithEvents eins As Windows.Forms.Label
    Friend WithEvents VonESP32gesendet As Windows.Forms.Label
    Friend WithEvents BedienerName2 As Windows.Forms.Label
    Friend WithEvents Firma2 As Windows.Forms.Label
    Friend WithEvents Baustellen As Windows.Forms.ComboBox
    Friend WithEvents Baust1 As Windows.Forms.Label
    Friend WithEvents KarteBeschreiben As Windows.Forms.Button
    Friend WithEvents FirmaName As Windows.Forms.ComboBox
    Friend WithEvents FirmaLoeschen As Windows.Forms.Button
    Friend WithEvents FabrikationsNr As Windows.Forms.Label
    Friend WithEvents Aufzuege As Windows.Forms.Label
    Friend WithEvents Aufzug_Fab_Nr As Windows.Forms.ListBox
    Friend WithEvents AlleBaustellen As Windows.Forms.ListBox
    Friend WithEvents NurRENVATOR As Windows.Forms.Label
    Friend WithEvents CE_KIWA As Button
    Friend WithEvents CE_BACL As Button
    Friend WithEvents SetOOSorISFrg As TextBox
    Friend WithEvents KarteMitBefehlZurAußerbetriebsetzungEinesAufzugsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KarteMitBefehlZurInbetriebsetzungEinesAufzugsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KarteBeschreibenMitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents FunktionskartenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents BaustelleUmschaltennurWennMehrereBaustellenLizensiertSindToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LizensierteBaustellen As GroupBox
    Friend WithEvents BaustellenauswahlOK As Button
    Friend WithEvents LicBaustellen As ComboBox
    Friend WithEvents Label28 As Label
    Friend WithEvents AktuelleBaustelle As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents LicBaustelle As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents LicMieter As Label
    Friend WithEvents LicEnde As Label
    Friend WithEvents RFID_Schreibfehler As Label
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents BaustelleAuswählenToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' A Point is a value type, so this starts at (0,0) until it is assigned.
    ''' </summary>
    Private mouseOffset As Point

    ''' <summary>
    ''' Both start as Nothing and must be opened before any read. A FileStream holds an operating
    ''' system file handle until it is closed or disposed.
    ''' </summary>
    Private fs As FileStream
    Private r As StreamReader
    Private DATEINAME As String

    ''' <summary>
    ''' Typed only as Array, so with Option Strict On each element comes back as Object and needs an
    ''' explicit conversion, such as CStr, before it can be used as a string.
    ''' </summary>
    Private myPort As Array
    Private j As Integer
    ''' <summary>
    ''' Both counters start at 0. As Long they are 64-bit, so they only overflow above
    ''' 9,223,372,036,854,775,807.
    ''' </summary>
    Private AnzRec As Long
    Private AnzRec_Alt As Long
    ''' <summary>
    ''' ManagementClass, ManagementObject and ManagementObjectCollection all implement IDisposable
    ''' and hold WMI resources until they are disposed.
    ''' </summary>
    Private wmi As ManagementClass
    Private Mobj As System.Management.ManagementObject
    Private Mobjs As System.Management.ManagementObjectCollection
    Private CPUID As String
    Private CPUType As String

    Private T1 As String
    Private T2 As String
    Private T3 As String
    Private T4 As String
    ''' <summary>
    ''' Both integers start at 0. VB checks integer overflow by default, so incrementing
    ''' AnzahlDurchläufe past 2,147,483,647 raises an OverflowException instead of wrapping around.
    ''' </summary>
    Private LizenzAbfrage As Integer
    Private GeraeteID_merken As String
    Private AnzahlDurchläufe As Integer

    ''' <summary>
    ''' SerialPort raises DataReceived on a secondary thread. Any handler bound through Handles that
    ''' updates this form's controls must marshal back to the UI thread, for example with Invoke, or
    ''' WinForms may throw a cross-thread exception.
    ''' </summary>
    Friend WithEvents myComPort As SerialPort
End Class
