' Keeps this part of the form's shared state (flags, a counter, a line terminator) and handles
' construction and disposal.
Imports System.IO
Imports System.IO.Ports
Imports System.IO.Directory
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.ComponentModel


Partial Public Class RALNONO_Writer

    Inherits System.Windows.Forms.Form                                          ' Klasse von System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Dim DB_IsOpen As Boolean = False

    Dim Nur_GeraeteNr_auslesen As Boolean = False
    Dim MehrAlsEinDatenpaket As Boolean = False

    Dim Tim1_Durchlaeufe As Integer = 0

    Dim KartenLicLaengerAlsWriterLic As Boolean = False

    ''' <summary>
    ''' Holds a carriage return plus line feed pair.
    ''' </summary>
    Dim EndOfCommand As String = vbCrLf

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skips the container during finalization, and when no designer components exist.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if the container's disposal
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
