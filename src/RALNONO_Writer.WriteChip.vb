' Handles the card-writing click: it validates the form, cleans three name text boxes, requires a
' building site picked from the Baustellen list, builds a mode block and passes it to Send, then
' updates a driver registry on disk. The registry is three index-aligned list boxes: FahrerListe
' holds "Firma,Fahrer", UID_Liste the card UID and NeuVerloren the status text. After a change,
' the registry is written in full to a CSV file. Whether VerlorenBox is visible picks the new-card
' branch or the lost-card branch, and the handler ends by starting Timer2.
Imports System.IO

Partial Public Class RALNONO_Writer
    Inherits System.Windows.Forms.Form

    'Write to the card and disply the message
    Private Sub KarteBeschreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KarteBeschreiben.Click

        ' These controls are hidden before any checks run, and the early exits below do not show
        ' them again.
        RFIDSchreibenToolStripMenuItem.Enabled = False
        Leerkarte.Visible = False
        KarteBeschreiben.Visible = False

        ' FirmaName_UID, UID_Des and Stat hold one row's fields while the CSV is rebuilt;
        ' Fahrerliste_Eintrag is reused for both the lookup key and the output line.
        Dim FirmaName_UID As String
        Dim UID_Des As String
        Dim Stat As String
        Dim ModusBlock As String
        Dim Firmenname As String
        Dim Fahrerliste_Eintrag As String
        Dim Fahrerliste_Eintrag_index As Integer
        Dim ESP32Kennung As String
        Dim Fahrername As String
        Dim UID_Text As String

        ' A negative result from CheckEntries ends the handler before any text is cleaned, any
        ' block is sent or any list is changed.
        Dim Pruefergebnis As Integer = CheckEntries()

        If Pruefergebnis < 0 Then
            Exit Sub
        Else
            ' A fixed marker placed after the one-digit mode code when ModusBlock is built below.
            ESP32Kennung = "**47##11**"

            'Bereinigung der Buchstaben und Zeichen, die nicht geschrieben werden können und zu Fehlern führen
            FirmaName.Text = FirmaName.Text.Replace("*", "")
            FirmaName.Text = FirmaName.Text.Replace("~", "")
            FirmaName.Text = FirmaName.Text.Replace("#", "")
            FirmaName.Text = FirmaName.Text.Replace("§", "")
            FirmaName.Text = FirmaName.Text.Replace("|", "")
            ' Commas must go because the registry joins fields with ",". A comma inside a name
            ' would shift every later field in the CSV row and would break the exact
            ' "Firma,Fahrer" lookup.
            FirmaName.Text = FirmaName.Text.Replace(",", "")
            FirmaName.Text = FirmaName.Text.Replace(":", "")
            FirmaName.Text = FirmaName.Text.Replace(";", "")
            ' From here on, characters become a space instead of being removed, so "a/b" turns
            ' into "a b" while "a+b" above turns into "ab".
            FirmaName.Text = FirmaName.Text.Replace("°", " ")
            FirmaName.Text = FirmaName.Text.Replace("^", " ")
            FirmaName.Text = FirmaName.Text.Replace("$", " ")
            FirmaName.Text = FirmaName.Text.Replace("%", " ")
            FirmaName.Text = FirmaName.Text.Replace("/", " ")
            FirmaName.Text = FirmaName.Text.Replace("\", " ")
            FirmaName.Text = FirmaName.Text.Replace("?", " ")
            FirmaName.Text = FirmaName.Text.Replace("´", " ")
            FirmaName.Text = FirmaName.Text.Replace("`", " ")
            FirmaName.Text = FirmaName.Text.Replace("'", " ")
            ' Replacements run in sequence on the stored text. For example, "Müller & Söhne
            ' (GmbH)" becomes "Muller  Sohne GmbH": the ampersand is dropped (leaving two spaces),
            ' the umlauts are flattened and the brackets are removed.
            FirmaName.Text = FirmaName.Text.Replace("ü", "u")
            FirmaName.Text = FirmaName.Text.Replace("ö", "o")
            FirmaName.Text = FirmaName.Text.Replace("ä", "a")
            FirmaName.Text = FirmaName.Text.Replace("@", "")
            FirmaName.Text = FirmaName.Text.Replace("€", "")
            FirmaName.Text = FirmaName.Text.Replace("+", "")
            FirmaName.Text = FirmaName.Text.Replace("(", "")
            FirmaName.Text = FirmaName.Text.Replace(")", "")
            FirmaName.Text = FirmaName.Text.Replace("[", "")
            FirmaName.Text = FirmaName.Text.Replace("]", "")
            FirmaName.Text = FirmaName.Text.Replace("{", "")
            FirmaName.Text = FirmaName.Text.Replace("}", "")
            FirmaName.Text = FirmaName.Text.Replace("&", "")
            ' ß turns into a single "s", so "Straße" is written as "Strase".
            FirmaName.Text = FirmaName.Text.Replace("ß", "s")
            FirmaName.Text = FirmaName.Text.Replace("<", "")
            FirmaName.Text = FirmaName.Text.Replace(">", "")
            FirmaName.Text = FirmaName.Text.Replace("!", "")

            ' The operator name gets the same replacement list. The cleaned text is written back
            ' into the box, so the lookups below and the user both see the stored form.
            BedienerName.Text = BedienerName.Text.Replace("*", "")
            BedienerName.Text = BedienerName.Text.Replace("~", "")
            BedienerName.Text = BedienerName.Text.Replace("#", "")
            BedienerName.Text = BedienerName.Text.Replace("§", "")
            BedienerName.Text = BedienerName.Text.Replace("|", "")
            BedienerName.Text = BedienerName.Text.Replace(",", "")
            BedienerName.Text = BedienerName.Text.Replace(":", "")
            BedienerName.Text = BedienerName.Text.Replace(";", "")
            BedienerName.Text = BedienerName.Text.Replace("°", " ")
            BedienerName.Text = BedienerName.Text.Replace("^", " ")
            BedienerName.Text = BedienerName.Text.Replace("$", " ")
            BedienerName.Text = BedienerName.Text.Replace("%", " ")
            BedienerName.Text = BedienerName.Text.Replace("/", " ")
            BedienerName.Text = BedienerName.Text.Replace("\", " ")
            BedienerName.Text = BedienerName.Text.Replace("?", " ")
            BedienerName.Text = BedienerName.Text.Replace("´", " ")
            BedienerName.Text = BedienerName.Text.Replace("`", " ")
            BedienerName.Text = BedienerName.Text.Replace("'", " ")
            BedienerName.Text = BedienerName.Text.Replace("ü", "u")
            BedienerName.Text = BedienerName.Text.Replace("ö", "o")
            BedienerName.Text = BedienerName.Text.Replace("ä", "a")
            BedienerName.Text = BedienerName.Text.Replace("@", "")
            BedienerName.Text = BedienerName.Text.Replace("€", "")
            BedienerName.Text = BedienerName.Text.Replace("+", "")
            BedienerName.Text = BedienerName.Text.Replace("(", "")
            BedienerName.Text = BedienerName.Text.Replace(")", "")
            BedienerName.Text = BedienerName.Text.Replace("[", "")
            BedienerName.Text = BedienerName.Text.Replace("]", "")
            BedienerName.Text = BedienerName.Text.Replace("{", "")
            BedienerName.Text = BedienerName.Text.Replace("}", "")
            BedienerName.Text = BedienerName.Text.Replace("&", "")
            BedienerName.Text = BedienerName.Text.Replace("ß", "s")
            BedienerName.Text = BedienerName.Text.Replace("<", "")
            BedienerName.Text = BedienerName.Text.Replace(">", "")
            BedienerName.Text = BedienerName.Text.Replace("!", "")

            ' RALNONO_Mieter gets the same cleanup. The lost-card branch reads Firma, Fahrer and UID
            ' instead, and those are not cleaned here.
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("*", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("~", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("#", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("§", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("|", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace(",", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace(":", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace(";", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("°", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("^", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("$", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("%", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("/", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("\", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("?", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("´", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("`", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("'", " ")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("ü", "u")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("ö", "o")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("ä", "a")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("@", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("€", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("+", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("(", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace(")", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("[", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("]", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("{", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("}", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("&", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("ß", "s")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("<", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace(">", "")
            RALNONO_Mieter.Text = RALNONO_Mieter.Text.Replace("!", "")

            KarteBeschreiben.Visible = False
            ' FindStringExact returns -1 for any text that does not match a list entry exactly, so
            ' a typed site is rejected even if it only differs in case or spacing.
            Dim IndexBaustelle As Integer = Baustellen.FindStringExact(Baustellen.Text.Trim) 'Ermittlung Index Baustelle

            If IndexBaustelle < 0 Then
                AchtungText.Text = "Eine Baustelle kann nicht manuell eingegeben werden. Sie muss AUSGEWÄHLT werden." & vbCrLf & _
                    "Bitte lassen sie die Baustelle lizensieren," & vbCrLf & _
                    "bevor sie diese nutzen."
                ' The German message is set first and overwritten only when the language field is
                ' exactly "E".
                If Sprache.Text = "E" Then
                    AchtungText.Text = "It is not possible to type a building site manually. You have to SELECT one from the list." & vbCrLf & _
                        "If there is no entry with your site, please license the building site to use it." & vbCrLf & _
                        "To do this, send an email to info@support.example"
                End If
                Achtung.Visible = True
                Exit Sub
            End If

            ' The busy indicator is shown and Abbruch is hidden before sending, and neither is
            ' reset later in this handler.
            BusyW.Visible = True
            Abbruch.Visible = False

            ' Only these two exact texts give mode "1". Any other text, including an empty one,
            ' gives "2".
            If (Modus.Text = "Langzeit" Or Modus.Text = "Long term") Then
                ModusBlock = "1" & ESP32Kennung
            Else
                ModusBlock = "2" & ESP32Kennung
            End If

            'Check if last block is ful with "_" - in case of wrong karta
            'Aktualisierung letzter Datenblock mit "_"
            For cnt As Integer = ModusBlock.Length To 16

                ' ModusBlock.Length is read once when the loop starts, so the loop runs for cnt =
                ' 11 through 16 and appends six underscores.
                ModusBlock = ModusBlock & "_"

            Next cnt

            ' The marker has 10 characters, so after the mode digit and the padding ModusBlock is
            ' 17 characters, e.g. "1" followed by the marker and "______".
            Send(ModusBlock) 'Datenblock 7 und 8 beschreiben

            'Pruefung ob Verloren Box angehakt ist
            If VerlorenBox.Visible = True Then
                ' For a lost card the same block is sent a second time, with a 100 ms pause after
                ' that second send.
                Send(ModusBlock)
                Threading.Thread.Sleep(100)
            End If

            ' The file is rebuilt from the list boxes on each change, not edited in place, so the
            ' list boxes are the source of the data it holds.
            Dim pfad As String

            ' AppendAllText creates the file but not the folder.
            pfad = "C:\RENVATOR\UID-Karten\UID.csv"

            'Bei Skip wird der letzte gewählte Name eingesetzt. Bei Verlorene Karte kann nicht geskipped werden
            'As much as I can see, it is not important, if the new card is new or lost card, it's written in PC like: Firma, Mitarbeiter, ID, unique UID
            'The only difference is, that the special card take the lost correct UID place in the list. If card is new, than the UID takes it's free
            'place in the list.
            'For the PC it is always new card + UID
            'The is lost box only for tracking and deleting the correcct UID from the MasterFile

            Firmenname = FirmaName.Text.Trim
            ' Both names come from the cleaned text boxes. Trim only removes spaces at the ends,
            ' so inner double spaces left by the cleanup stay in the key.
            Fahrername = BedienerName.Text.Trim

            'Neue Karte wird beschrieben
            If Not VerlorenBox.Visible = True Then
                ' If either name is empty, nothing is added and no file is written, but Timer2 is
                ' still started at the end.
                If Firmenname <> "" Then
                    If Fahrername <> "" Then
                        Fahrerliste_Eintrag = Firmenname & "," & Fahrername
                        UID_Text = U_Id.Text.Trim
                        ' The three lists must keep equal counts and matching order. Each add
                        ' below goes to all three, and the CSV loop reads the same index from
                        ' each.
                        Fahrerliste_Eintrag_index = FahrerListe.FindStringExact(Fahrerliste_Eintrag)

                        Dim UID_Listenindex As Integer = UID_Liste.FindStringExact(UID_Text) 'Ermittlung Index von UID

                        ' Known driver with an unknown UID: the driver's old row is marked
                        ' "Verloren" and a fresh row with the new UID is appended. With a driver
                        ' "A,B" at index 3 and a new UID, row 3 is set to "Verloren" and a new
                        ' last row holds "A,B", the UID and "Neue Karte".
                        If Fahrerliste_Eintrag_index >= 0 And UID_Listenindex < 0 Then
                            NeuVerloren.Items.Item(Fahrerliste_Eintrag_index) = "Verloren"      'Verloren
                            FahrerListe.Items.Add(Firmenname & "," & Fahrername)                'Verloren
                            NeuVerloren.Items.Add("Neue Karte")                                 'Verloren
                            UID_Liste.Items.Add(U_Id.Text.Trim)                                 'Verloren

                        ElseIf Fahrerliste_Eintrag_index < 0 And UID_Listenindex < 0 Then
                            ' Both unknown: one new row is appended across all three lists.
                            FahrerListe.Items.Add(Firmenname & "," & Fahrername)                'Neue Karte
                            NeuVerloren.Items.Add("Neue Karte")                                 'Neue Karte
                            UID_Liste.Items.Add(U_Id.Text.Trim)                                 'Neue Karte

                        End If

                        ' Unknown driver with a UID already listed: that row is taken over in
                        ' place, using the UID's index into FahrerListe and NeuVerloren, which
                        ' relies on the lists staying aligned. If both the driver and the UID are
                        ' already listed, none of these branches runs and the file is left
                        ' untouched.
                        If Fahrerliste_Eintrag_index < 0 And UID_Listenindex >= 0 Then
                            'Die Karte wurde RICHTIG geskipped und ist verloren
                            FahrerListe.Items.Item(UID_Listenindex) = Fahrerliste_Eintrag
                            NeuVerloren.Items.Item(UID_Listenindex) = "Neue Karte"
                            ' Deleting first means each rebuild starts from an empty file, because
                            ' AppendAllText would otherwise add to the old rows.
                            If System.IO.File.Exists(pfad) Then
                                System.IO.File.Delete(pfad)
                            End If
                            For Index As Integer = 0 To FahrerListe.Items.Count - 1
                                FirmaName_UID = FahrerListe.Items(Index)
                                UID_Des = UID_Liste.Items(Index)
                                Stat = NeuVerloren.Items(Index)
                                ' Each row has four comma-separated fields,
                                ' Firma,Fahrer,UID,Status, because the FahrerListe entry already
                                ' contains one comma. Each row is followed by a CRLF line break.
                                Fahrerliste_Eintrag = FirmaName_UID & "," & UID_Des & "," & Stat
                                System.IO.File.AppendAllText(pfad, Fahrerliste_Eintrag)
                                System.IO.File.AppendAllText(pfad, vbNewLine)
                            Next Index
                        End If

                        'Die Karte wurde RICHTIG geskipped und ist neu
                        If UID_Listenindex < 0 Then
                            ' UID_Listenindex still holds the value looked up before the adds
                            ' above, so this rebuild runs after both adding branches. It cannot
                            ' run together with the takeover branch, which needs an index of 0 or
                            ' more.
                            If System.IO.File.Exists(pfad) Then
                                System.IO.File.Delete(pfad)
                            End If
                            For Index As Integer = 0 To FahrerListe.Items.Count - 1
                                FirmaName_UID = FahrerListe.Items(Index)
                                UID_Des = UID_Liste.Items(Index)
                                Stat = NeuVerloren.Items(Index)
                                Fahrerliste_Eintrag = FirmaName_UID & "," & UID_Des & "," & Stat
                                System.IO.File.AppendAllText(pfad, Fahrerliste_Eintrag)
                                System.IO.File.AppendAllText(pfad, vbNewLine)
                            Next Index
                        End If
                    End If
                End If

            Else

                'Verlorene Karte wird beschrieben

                Firmenname = Firma.Text.Trim
                ' The lost-card branch reads the Firma, Fahrer and UID boxes, not the name boxes
                ' cleaned above.
                Fahrername = Fahrer.Text.Trim
                UID_Text = UID.Text.Trim

                Fahrerliste_Eintrag = Firmenname & "," & Fahrername
                Fahrerliste_Eintrag_index = FahrerListe.FindStringExact(Fahrerliste_Eintrag)
                ' The "Firma,Fahrer" pair must already be in FahrerListe. If it is not, the index
                ' is -1 and this assignment throws. No row is added here; only the status of the
                ' existing row changes.
                NeuVerloren.Items.Item(Fahrerliste_Eintrag_index) = "Verloren"

                ' The same full rebuild as in the new-card branch writes out the changed status.
                If System.IO.File.Exists(pfad) Then
                    System.IO.File.Delete(pfad)
                End If
                For Index As Integer = 0 To FahrerListe.Items.Count - 1
                    FirmaName_UID = FahrerListe.Items(Index)
                    UID_Des = UID_Liste.Items(Index)
                    Stat = NeuVerloren.Items(Index)
                    Fahrerliste_Eintrag = FirmaName_UID & "," & UID_Des & "," & Stat
                    System.IO.File.AppendAllText(pfad, Fahrerliste_Eintrag)
                    System.IO.File.AppendAllText(pfad, vbNewLine)
                Next Index

            End If

            ' Every path that gets past the site check reaches this point, including those that
            ' wrote nothing, so Timer2 is started with a 100 ms interval each time.
            Timer2.Interval = 100
            Timer2.Enabled = True

        End If

    End Sub

End Class
