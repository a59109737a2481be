' Stand-in for the USB card writer, the ESP32 board with its RFID reader that ElvaRen talks to
' over a serial port. It plays the device on its end of a pseudo-terminal pair and answers as
' ../../../shared/card-writer.md and ElvaRen's code describe. The chip that lies on the writer is a
' text file: lines "#|UID" and "N|block". The file present is a chip on the writer, a file with only
' "#|UID" is a blank chip, deleting the file takes the chip away, and writing updates the file.
' Usage: mono CardWriter.exe TTY CHIPFILE
Imports System.IO

Module CardWriter

    Private ReadOnly Befehle As String() = {"LeseSchrb", "Lesen____", "Verloren_", "OOS______", "ISFrg____", "FTP2Handy", "Betriebs_"}
    Private ReadOnly Quittungen As String() = {"ModusOK", "GueltigOK", "Firma1OK", "Firma2OK", "Bediener1OK", "Bediener2OK", "BaustelleOK", "MieterOK", "Nummer1OK", "Nummer2OK", "Nummer3OK", "Nummer4OK", "GueltAbOK"}
    Private Const Leer16 As String = "________________"

    Private Port As IO.Ports.SerialPort
    Private ChipDatei As String
    Private Befehl As String = ""        ' a command that waits for a chip
    Private Modus As String = ""         ' "Schreiben" or "Verloren" while blocks come in
    Private ReadOnly Bloecke As New List(Of String)

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("Usage: CardWriter TTY CHIPFILE")
            Return 2
        End If
        ChipDatei = args(1)
        Port = New IO.Ports.SerialPort() With {.PortName = args(0), .BaudRate = 115200}
        Port.Open()
        Dim Eingang As String = ""
        Dim ChipDa As Boolean = File.Exists(ChipDatei)
        Do
            Eingang &= Port.ReadExisting()
            Dim Ende As Integer = Eingang.IndexOf(vbLf)
            Do While Ende >= 0
                Zeile(Eingang.Substring(0, Ende).TrimEnd(ChrW(13)))
                Eingang = Eingang.Substring(Ende + 1)
                Ende = Eingang.IndexOf(vbLf)
            Loop
            Dim Da As Boolean = File.Exists(ChipDatei)
            If ChipDa AndAlso Not Da Then Senden("KarteEntfernt]")
            ChipDa = Da
            If Da AndAlso Befehl <> "" Then ChipAufgelegt()
            Threading.Thread.Sleep(50)
        Loop
    End Function

    Private Sub Senden(ByVal text As String)
        Port.Write(text)
    End Sub

    Private Function Block(ByVal zeile As String) As String
        Return If(zeile.Length > 16, zeile.Substring(0, 16), zeile)
    End Function

    Private Function Auffuellen(ByVal text As String) As String
        Return text.PadRight(16, "_"c)
    End Function

    ' "yyyy,M,d,weekday,H,m,0" becomes seconds since 2000-01-01 00:00; anything else is kept.
    Private Function Datum(ByVal zeile As String) As String
        Dim Teile As String() = zeile.TrimEnd("_"c).Split(","c)
        If Teile.Length < 6 Then Return Block(zeile)
        Dim Zeit As New DateTime(CInt(Teile(0)), CInt(Teile(1)), CInt(Teile(2)), CInt(Teile(4)), CInt(Teile(5)), 0)
        Return CLng((Zeit - New DateTime(2000, 1, 1)).TotalSeconds).ToString()
    End Function

    Private Sub Zeile(ByVal zeile As String)
        If Befehle.Contains(zeile) Then
            Befehl = zeile
            Modus = ""
            Bloecke.Clear()
            Senden("KarteAuflegen")
        ElseIf Modus = "Schreiben" Then
            If zeile = "Schreiben" Then
                Modus = ""
                Senden(If(Bloecke.Count = Quittungen.Length AndAlso ChipSchreiben(Bloecke), "Fertig]", "FehlerAnPC]"))
            ElseIf Bloecke.Count < Quittungen.Length Then
                Bloecke.Add(If(Bloecke.Count = 1 OrElse Bloecke.Count = 12, Datum(zeile), Block(zeile)))
                Senden(Quittungen(Bloecke.Count - 1) & "]")
            End If
        ElseIf Modus = "Verloren" Then
            If zeile.Contains("**47##11**") Then
                Bloecke.Clear()
                Bloecke.Add(Block(zeile))
                Senden("ModusOK]")
            Else
                Modus = ""
                Senden(If(ChipSchreiben({Bloecke(0), Leer16, Auffuellen("Verloren"), Block(zeile)}), "Fertig]", "FehlerAnPC]"))
            End If
        End If
    End Sub

    Private Sub ChipAufgelegt()
        Dim Inhalt As String() = File.ReadAllLines(ChipDatei)
        Dim Ausgefuehrt As String = Befehl
        Befehl = ""
        If Inhalt.Length = 0 OrElse Not Inhalt(0).StartsWith("#|") Then
            Senden("KarteFehler]")
            Return
        End If
        Select Case Ausgefuehrt
            Case "LeseSchrb", "Lesen____"
                Senden("KarteErkannt]")
                Threading.Thread.Sleep(500)
                Dim Daten As String() = Inhalt.Skip(1).Where(Function(z) z.Contains("|")).ToArray()
                Senden(Inhalt(0) & "]" & If(Daten.Length = 0, "Leer]", String.Join("]", Daten) & "]") & "LesenEnde]")
                If Ausgefuehrt = "LeseSchrb" Then Modus = "Schreiben"
            Case "Verloren_"
                Senden("KarteErkannt]")
                Modus = "Verloren"
            Case Else
                Dim Kommando As String = Auffuellen(Ausgefuehrt.TrimEnd("_"c))
                Dim Feld1 As String = If(Ausgefuehrt.StartsWith("OOS") OrElse Ausgefuehrt.StartsWith("ISFrg"), Kommando, Leer16)
                If ChipSchreiben({Auffuellen("0**47##11**"), Feld1, Kommando}) Then Senden("KarteErkannt]") Else Senden("KarteFehler]")
        End Select
    End Sub

    Private Function ChipSchreiben(ByVal felder As IList(Of String)) As Boolean
        If Not File.Exists(ChipDatei) Then Return False
        Dim Zeilen As New List(Of String) From {File.ReadAllLines(ChipDatei)(0)}
        For i As Integer = 0 To felder.Count - 1
            Zeilen.Add(i & "|" & felder(i))
        Next
        File.WriteAllLines(ChipDatei, Zeilen)
        Return True
    End Function
End Module
