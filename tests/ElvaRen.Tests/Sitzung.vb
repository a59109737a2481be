Imports System.Diagnostics
Imports System.Globalization
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One start of the program in a fresh working folder, where the C:\RENVATOR\... paths are plain
''' file and folder names. Modal message boxes and file dialogs are answered from a queue, and the
''' texts of the message boxes are kept in Meldungen.
''' </summary>
Friend Class Sitzung
    Implements IDisposable

    Public ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "elvaren-" & Guid.NewGuid().ToString("N"))
    Public Form As ElvaRen.RALNONO_Writer
    Public ReadOnly Meldungen As New List(Of String)
    Private ReadOnly Antworten As New Queue(Of Object)
    Private ReadOnly Waechter As New System.Windows.Forms.Timer() With {.Interval = 50}

    Public Sub New(Optional comPort As String = Nothing, Optional sprache As String = Nothing)
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Directory.CreateDirectory(Ordner)
        Environment.CurrentDirectory = Ordner
        If comPort IsNot Nothing Then File.WriteAllText("C:\RENVATOR\bin\COM_Port.txt", comPort & vbCrLf)
        If sprache IsNot Nothing Then File.WriteAllText("C:\RENVATOR\bin\Lang.txt", sprache & vbCrLf)
        AddHandler Waechter.Tick, AddressOf Beantworten
        Waechter.Start()
    End Sub

    ''' <summary>Shows the main form as the program does at its start.</summary>
    Public Sub Starten()
        Form = New ElvaRen.RALNONO_Writer()
        Form.Show()
        Warten(Function() Not Form.TimerLeseUID.Enabled, "UID.csv read")
    End Sub

    ''' <summary>Answers for the next dialogs: a DialogResult for a message box, a path for a file dialog.</summary>
    Public Sub Antworte(ParamArray antwort As Object())
        For Each a As Object In antwort
            Antworten.Enqueue(a)
        Next
    End Sub

    Private Sub Beantworten(sender As Object, e As EventArgs)
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim Typ As Type = Dialog.GetType()
            If Typ.Name = "MessageBoxForm" Then
                Meldungen.Add(CStr(Typ.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog)))
                Dim Knoepfe = DirectCast(Typ.GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog), Button())
                If Antworten.Count > 0 Then
                    Dialog.DialogResult = DirectCast(Antworten.Dequeue(), DialogResult)
                Else
                    Knoepfe.First(Function(k) k IsNot Nothing).PerformClick()
                End If
            ElseIf Typ.Name = "DialogForm" Then
                Dim Besitzer As Object = Typ.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog)
                Dim Feld = Function(name As String) Besitzer.GetType().BaseType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Besitzer)
                DirectCast(Feld("fileNameComboBox"), ComboBox).Text = CStr(Antworten.Dequeue())
                DirectCast(Feld("openSaveButton"), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Lets the program run until the condition holds.</summary>
    Public Sub Warten(bedingung As Func(Of Boolean), worauf As String, Optional sekunden As Integer = 20)
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        Do Until bedingung()
            Assert.True(Uhr.Elapsed.TotalSeconds < sekunden, "waited in vain for: " & worauf)
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Lets the program run for a while.</summary>
    Public Sub Laufen(millisekunden As Integer)
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        Do While Uhr.ElapsedMilliseconds < millisekunden
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>A control or menu item of the form, by its field name.</summary>
    Public Function Element(name As String) As Object
        Return GetType(ElvaRen.RALNONO_Writer).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Form)
    End Function

    ''' <summary>A key pressed in a control.</summary>
    Public Shared Sub Druecke(steuerelement As Control, taste As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(steuerelement, {New KeyEventArgs(taste)})
    End Sub

    ''' <summary>
    ''' Begins behind the licence check: the lists, labels and RichTextBox1 lines as LizenzLesen
    ''' leaves them for the record "baustelle|4711,:A1#4712,:A2|Mieter GmbH|ende|0".
    ''' </summary>
    Public Sub Lizenz(Optional ende As String = "2030.12", Optional baustelle As String = "Baustelle1")
        With Form
            .RichTextBox1.Text = baustelle & "|4711,:A1#4712,:A2|Mieter GmbH|" & ende & "|0"
            .Baustellen.Items.Add(baustelle)
            .Baustellen.Text = baustelle
            .AlleBaustellen.Items.Add(baustelle)
            .Aufzug_Fab_Nr.Items.Add("4711,:A1#4712,:A2")
            .Mietername.Items.Add("Mieter GmbH")
            .Mietende.Items.Add(ende)
            For Each Aufzug As String() In {({"4711", "A1"}), ({"4712", "A2"})}
                .BaustellenListe.Items.Add(baustelle)
                .AufzListe.Items.Add(Aufzug(1))
                .FabListe.Items.Add(Aufzug(0))
                .AufzugNummer.Items.Add(Aufzug(1))
                .FabNr.Items.Add(Aufzug(0) & ",")
            Next
            .AufzugNummer.SelectionMode = SelectionMode.MultiExtended
            .Mieter_Name.Text = "Mieter GmbH"
            .RALNONO_Mieter.Text = "Mieter GmbH"
            .RFIDSchreibenToolStripMenuItem.Enabled = True
            .Fehler.Visible = False
        End With
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Dispose()
        Waechter.Dispose()
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Ordner, True)
    End Sub
End Class

''' <summary>
''' The card writer stand-in (stubs/CardWriter) on the far end of a pseudo-terminal pair made by
''' socat, whose near end is /dev/ttyUSB0: the program finds it as USB serial port COM1.
''' </summary>
Public Class Kartenschreiber
    Implements IDisposable

    Private ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "elvaren-writer-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly ChipDatei As String = Path.Combine(Ordner, "chip.txt")
    Private ReadOnly Prozesse As New List(Of Process)

    Public Sub New()
        Directory.CreateDirectory(Ordner)
        Dim Gegenstelle As String = Path.Combine(Ordner, "writer")
        Starte("socat", "pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link=" & Gegenstelle)
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        Do Until File.Exists("/dev/ttyUSB0") AndAlso File.Exists(Gegenstelle)
            If Uhr.Elapsed.TotalSeconds > 10 Then Throw New TimeoutException("socat made no pseudo-terminals")
            Thread.Sleep(50)
        Loop
        Dim Wurzel As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(Wurzel.FullName, "stubs"))
            Wurzel = Wurzel.Parent
        Loop
        Dim Programm As String = Directory.GetFiles(Path.Combine(Wurzel.FullName, "stubs", "CardWriter", "bin"), "CardWriter.exe", SearchOption.AllDirectories).First()
        Starte("mono", """" & Programm & """ """ & Gegenstelle & """ """ & ChipDatei & """")
        Thread.Sleep(1000)
    End Sub

    Private Sub Starte(programm As String, argumente As String)
        Prozesse.Add(Process.Start(New ProcessStartInfo(programm, argumente) With {.UseShellExecute = False}))
    End Sub

    Public Sub Auflegen(ParamArray zeilen As String())
        File.WriteAllLines(ChipDatei, zeilen)
    End Sub

    Public Sub Wegnehmen()
        File.Delete(ChipDatei)
    End Sub

    Public Function Chip() As String()
        Return File.ReadAllLines(ChipDatei)
    End Function

    ''' <summary>Holds the writer (SIGSTOP) or lets it go on (SIGCONT), as a writer busy with a chip.</summary>
    Public Sub Signal(name As String)
        Process.Start("kill", "-" & name & " " & Prozesse(1).Id).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In Prozesse
            If Not p.HasExited Then p.Kill()
        Next
        If File.Exists("/dev/ttyUSB0") Then File.Delete("/dev/ttyUSB0")
        Directory.Delete(Ordner, True)
    End Sub
End Class

<CollectionDefinition("Kartenschreiber")>
Public Class KartenschreiberSammlung
    Implements ICollectionFixture(Of Kartenschreiber)
End Class
