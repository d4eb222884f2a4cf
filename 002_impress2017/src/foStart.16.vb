' Saves edits from the person form's text boxes back into the current data row drvPers, with one
' GotFocus/LostFocus handler pair per field. Each GotFocus handler stores the box's text in the
' shared vGotFocus and selects it. The matching LostFocus handler compares the text with that
' snapshot; when it differs and vNeuRB is False, it writes the column and WriteDate between
' BeginEdit and EndEdit and then calls PersChangeFields. Because vGotFocus is one variable for all
' boxes, each LostFocus handler must read it before the next box's GotFocus overwrites it. The
' place and postcode boxes also search the recordset rsOrt to fill a missing postcode or place and
' the country, switching its index to "Ort" for a name lookup and back to "Plz", which the
' postcode handler's Seek relies on.
Partial Public Class foStart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides saving the place, rebuilds both display-name columns from first name, surname and
    ''' place, and fills an empty postcode from the place.
    ''' </summary>
    Private Sub teOrt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teOrt.LostFocus

        'vNeuRB : siehe Globale Variable! (ist nur True, wenn gerade ein neues Objekt erstellt wurde, ansonsten immer False !)
        'vGotFocus : siehe Globale Variable! (wird gesetzt, so lange dieses Textfeld den Focus hat)

        If vNeuRB = False Then
            ' If the text is unchanged since the box got focus, nothing is written, so just
            ' tabbing through the box neither touches WriteDate nor calls PersChangeFields.
            If vGotFocus <> teOrt.Text Then

                'Anzeigename auffrischen
                drvPers.BeginEdit()
                ' Both orders are stored whichever one is shown; for first name Eva, surname
                ' Beispiel and place Olten, AnzeigeName becomes "Eva Beispiel, Olten" and
                ' AnzeigeName2 becomes "Beispiel Eva, Olten".
                drvPers("AnzeigeName") = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
                drvPers("AnzeigeName2") = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text

                ' optImpAnzeigeName decides which of the two orders appears in teAnzeigeName; any
                ' value other than "AnzeigeName" shows the surname-first form.
                If optImpAnzeigeName = "AnzeigeName" Then
                    teAnzeigeName.Text = teVorname1.Text & " " & teName.Text & ", " & teOrt.Text
                Else
                    teAnzeigeName.Text = teName.Text & " " & teVorname1.Text & ", " & teOrt.Text
                End If
                drvPers("Ort") = teOrt.Text
                ' WriteDate is stamped inside the same edit, so EndEdit commits the new value and
                ' the timestamp together.
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                ' PersChangeFields is called only after EndEdit, once the row holds the new
                ' values.
                PersChangeFields()
            End If
        End If

        ' PLZ bestimmen, falls leer gelassen
        If optLand <> "Sonstige (ohne Postleitzahlen)" Then
            ' This lookup sits outside the vNeuRB check, so it also runs for a new record. It
            ' needs an empty postcode and a non-empty place, so a postcode the user typed is never
            ' overwritten.
            If Len(tePlz.Text) = 0 And Len(teOrt.Text) > 0 Then

                ' rsOrt is normally positioned on its "Plz" index; the place lookup switches to
                ' the "Ort" index and restores it afterwards.
                rsOrt.Index = "Ort"
                ' Seek with "=" positions on an exact match for the place name, and NoMatch
                ' reports whether one was found; if a place has several postcodes, the first one
                ' in index order is taken.
                rsOrt.Seek("=", teOrt.Text)
                If Not rsOrt.NoMatch Then
                    ' The found postcode and the recordset's Name, used as the country, go only
                    ' into the text boxes; this handler does not write them to drvPers.
                    tePlz.Text = CStr(rsOrt.Fields("Plz").Value)
                    teLand.Text = rsOrt.Name
                Else
                    ' For an unknown place the postcode stays empty and the user is only informed;
                    ' the typed place text is kept.
                    MessageBox.Show("impress kennt die Ortschaft nicht. Im Fenster Personen im Menü Extra / Einstellungen können neue Ortschaften eingegeben werden.", "Fehlende Ortschaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The index is restored whether or not the place was found, because
                ' teBerufPlz_LostFocus seeks postcodes without setting the index first.
                rsOrt.Index = "Plz"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes the snapshot that teOrt_LostFocus compares against, and selects the text so that
    ''' typing replaces it.
    ''' </summary>
    Private Sub teOrt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teOrt.GotFocus
        vGotFocus = teOrt.Text
        teOrt.SelectAll()
    End Sub
    ''' <summary>
    ''' Writes only the Land column; unlike the place box, it starts no lookup.
    ''' </summary>
    Private Sub teLand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teLand.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teLand.Text Then
                drvPers.BeginEdit()
                drvPers("Land") = teLand.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each GotFocus handler overwrites the single shared snapshot, so the snapshot always belongs
    ''' to the box that currently has focus.
    ''' </summary>
    Private Sub teLand_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teLand.GotFocus
        vGotFocus = teLand.Text
        teLand.SelectAll()
    End Sub
    Private Sub teTel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teTelefon.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teTelefon.Text Then
                drvPers.BeginEdit()
                drvPers("Telefon") = teTelefon.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teTelefon_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teTelefon.GotFocus
        vGotFocus = teTelefon.Text
        teTelefon.SelectAll()
    End Sub
    Private Sub teHandy_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teHandy.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teHandy.Text Then
                drvPers.BeginEdit()
                drvPers("Handy") = teHandy.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teHandy_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teHandy.GotFocus
        vGotFocus = teHandy.Text
        teHandy.SelectAll()
    End Sub
    Private Sub teZivilstand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teZivilstand.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teZivilstand.Text Then
                drvPers.BeginEdit()
                drvPers("Zivilstand") = teZivilstand.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teZivilstand_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teZivilstand.GotFocus
        vGotFocus = teZivilstand.Text
        teZivilstand.SelectAll()
    End Sub

    ''' <summary>
    ''' The gender column is also written by teAnrede1_LostFocus, which can set this box's text
    ''' while the box never has focus.
    ''' </summary>
    Private Sub teGeschlecht_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teGeschlecht.LostFocus

        If vNeuRB = False Then
            If vGotFocus <> teGeschlecht.Text Then
                drvPers.BeginEdit()
                drvPers("Geschlecht") = teGeschlecht.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If

    End Sub
    Private Sub teGeschlecht_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teGeschlecht.GotFocus
        vGotFocus = teGeschlecht.Text
        teGeschlecht.SelectAll()
    End Sub

    ''' <summary>
    ''' The address is stored exactly as typed; no format check is made before saving.
    ''' </summary>
    Private Sub teMail1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teMail1.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teMail1.Text Then
                drvPers.BeginEdit()
                drvPers("Mail1") = teMail1.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teMail1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teMail1.GotFocus
        vGotFocus = teMail1.Text
        teMail1.SelectAll()
    End Sub
    Private Sub teMail2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teMail2.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teMail2.Text Then
                drvPers.BeginEdit()
                drvPers("Mail2") = teMail2.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teMail2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teMail2.GotFocus
        vGotFocus = teMail2.Text
        teMail2.SelectAll()
    End Sub
    ''' <summary>
    ''' Handles teWebseite but writes the column Webseite1.
    ''' </summary>
    Private Sub teWebseite1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWebseite.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teWebseite.Text Then
                drvPers.BeginEdit()
                drvPers("Webseite1") = teWebseite.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teWebseite_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teWebseite.GotFocus
        vGotFocus = teWebseite.Text
        teWebseite.SelectAll()
    End Sub
    Private Sub teSocialMedia1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teSocialMedia1.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teSocialMedia1.Text Then
                drvPers.BeginEdit()
                drvPers("SocialMedia1") = teSocialMedia1.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teSocialMedia1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teSocialMedia1.GotFocus
        vGotFocus = teSocialMedia1.Text
        teSocialMedia1.SelectAll()
    End Sub
    Private Sub teSocialMedia2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teSocialMedia2.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teSocialMedia2.Text Then
                drvPers.BeginEdit()
                drvPers("SocialMedia2") = teSocialMedia2.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teSocialMedia2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teSocialMedia2.GotFocus
        vGotFocus = teSocialMedia2.Text
        teSocialMedia2.SelectAll()
    End Sub
    ''' <summary>
    ''' Derives the gender box from the salutation before saving: "Herr" gives "m", "Frau" gives
    ''' "w", and any other salutation leaves the box as it was.
    ''' </summary>
    Private Sub teAnrede1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAnrede1.LostFocus
        If teAnrede1.Text = "Herr" Then
            teGeschlecht.Text = "m"
        ElseIf teAnrede1.Text = "Frau" Then
            teGeschlecht.Text = "w"
        End If

        ' The derivation above runs even for a new record or an unchanged salutation; only the
        ' save below depends on vNeuRB and the snapshot.
        If vNeuRB = False Then
            If vGotFocus <> teAnrede1.Text Then
                drvPers.BeginEdit()
                drvPers("Anrede1") = teAnrede1.Text
                drvPers("WriteDate") = Now
                ' Geschlecht is saved in the same edit as Anrede1, so a derived gender reaches the
                ' row only when the salutation itself changed.
                drvPers("Geschlecht") = teGeschlecht.Text
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teAnrede1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAnrede1.GotFocus
        vGotFocus = teAnrede1.Text
        teAnrede1.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike teAnrede1, this second salutation has no effect on the gender box.
    ''' </summary>
    Private Sub teAnrede2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAnrede2.LostFocus

        If vNeuRB = False Then
            If vGotFocus <> teAnrede2.Text Then
                drvPers.BeginEdit()
                drvPers("Anrede2") = teAnrede2.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If

    End Sub
    Private Sub teAnrede2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAnrede2.GotFocus
        vGotFocus = teAnrede2.Text
        teAnrede2.SelectAll()
    End Sub
    ''' <summary>
    ''' Partner data is saved field by field in the same way as the person's own fields; the
    ''' partner's salutation sets no gender.
    ''' </summary>
    Private Sub tePartnerVorname_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePartnerVorname.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> tePartnerVorname.Text Then
                drvPers.BeginEdit()
                drvPers("PartnerVorname") = tePartnerVorname.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub tePartnerVorname_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePartnerVorname.GotFocus
        vGotFocus = tePartnerVorname.Text
        tePartnerVorname.SelectAll()
    End Sub
    Private Sub tePartnerAnrede_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePartnerAnrede.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> tePartnerAnrede.Text Then
                drvPers.BeginEdit()
                drvPers("PartnerAnrede") = tePartnerAnrede.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub tePartnerAnrede_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tePartnerAnrede.GotFocus
        vGotFocus = tePartnerAnrede.Text
        tePartnerAnrede.SelectAll()
    End Sub
    Private Sub teNationalität_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teNationalität.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teNationalität.Text Then
                drvPers.BeginEdit()
                drvPers("Nationalität") = teNationalität.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teNationalität_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teNationalität.GotFocus
        vGotFocus = teNationalität.Text
        teNationalität.SelectAll()
    End Sub
    Private Sub teKircheFirma_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teKircheFirma.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teKircheFirma.Text Then
                drvPers.BeginEdit()
                drvPers("KircheFirma") = teKircheFirma.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teKircheFirma_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teKircheFirma.GotFocus
        vGotFocus = teKircheFirma.Text
        teKircheFirma.SelectAll()
    End Sub
    Private Sub teTätigkeit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teTätigkeit.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teTätigkeit.Text Then
                drvPers.BeginEdit()
                drvPers("Tätigkeit") = teTätigkeit.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teTätigkeit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teTätigkeit.GotFocus
        vGotFocus = teTätigkeit.Text
        teTätigkeit.SelectAll()
    End Sub
    Private Sub teAusbildung1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAusbildung1.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teAusbildung1.Text Then
                drvPers.BeginEdit()
                drvPers("Ausbildung1") = teAusbildung1.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teAusbildung1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teAusbildung1.GotFocus
        vGotFocus = teAusbildung1.Text
        teAusbildung1.SelectAll()
    End Sub
    Private Sub teBerufStrasse_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufStrasse.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufStrasse.Text Then
                drvPers.BeginEdit()
                drvPers("BerufStrasse") = teBerufStrasse.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufStrasse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufStrasse.GotFocus
        vGotFocus = teBerufStrasse.Text
        teBerufStrasse.SelectAll()
    End Sub
    ''' <summary>
    ''' Looks up the entered work postcode and fills the work place and country from it. When the
    ''' country option has no postcodes, it only saves the postcode if it changed.
    ''' </summary>
    Private Sub teBerufPlz_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufPlz.LostFocus

        If optLand <> "Sonstige (ohne Postleitzahlen)" Then
            ' No index is set here: the Seek depends on rsOrt being on its "Plz" index, which both
            ' place handlers restore after their own lookups.
            rsOrt.Seek("=", teBerufPlz.Text)
            ' On a match, an existing record gets the looked-up place and country saved at once,
            ' even if the postcode text did not change; leaving a box that holds a known postcode
            ' rewrites BerufOrt and BerufLand and stamps WriteDate.
            If Not rsOrt.NoMatch Then
                teBerufOrt.Text = CStr(rsOrt.Fields("Ort").Value)
                teBerufLand.Text = rsOrt.Name
                If vNeuRB = False Then
                    SpeichernPlzOrtBeruf()
                End If
            Else
                ' nur wenn vorheriger Wert unbekannt -> Ort löschen
                teBerufOrt.Text = ""
            End If
            ' A changed postcode is saved here as well. For an unknown postcode the place box has
            ' just been cleared, and SpeichernPlzOrtBeruf skips an empty place and country, so the
            ' row keeps its previous BerufOrt and BerufLand while BerufPlz takes the new text.
            If vNeuRB = False Then
                If vGotFocus <> teBerufPlz.Text Then
                    SpeichernPlzOrtBeruf()
                End If
            End If
        Else
            ' Without postcodes there is no lookup; only BerufPlz is written, and only when it
            ' differs from the snapshot.
            If vGotFocus <> teBerufPlz.Text Then
                drvPers.BeginEdit()
                drvPers("BerufPlz") = teBerufPlz.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shared save for the work address after a postcode lookup. BerufPlz is always written, while
    ''' BerufOrt and BerufLand are written only when their boxes are non-empty, so an empty box
    ''' never blanks a stored value. For example, postcode 1234 with an empty place box stores
    ''' BerufPlz 1234 and leaves BerufOrt as it was.
    ''' </summary>
    Private Sub SpeichernPlzOrtBeruf()
        drvPers.BeginEdit()
        drvPers("BerufPlz") = teBerufPlz.Text
        If teBerufOrt.Text <> "" Then
            drvPers("BerufOrt") = teBerufOrt.Text
        End If
        If teBerufLand.Text <> "" Then
            drvPers("BerufLand") = teBerufLand.Text
        End If
        drvPers("WriteDate") = Now
        drvPers.EndEdit()
        PersChangeFields()
    End Sub
    ''' <summary>
    ''' This snapshot is what teBerufPlz_LostFocus compares against to decide whether the postcode
    ''' changed.
    ''' </summary>
    Private Sub teBerufPlz_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufPlz.GotFocus
        vGotFocus = teBerufPlz.Text
        teBerufPlz.SelectAll()
    End Sub
    ''' <summary>
    ''' Saves the work place and, like teOrt_LostFocus, fills an empty work postcode and the work
    ''' country from the place name, but it updates no display name.
    ''' </summary>
    Private Sub teBerufOrt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufOrt.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufOrt.Text Then
                drvPers.BeginEdit()
                drvPers("BerufOrt") = teBerufOrt.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If

        ' PLZ bestimmen, falls leer gelassen
        If optLand <> "Sonstige (ohne Postleitzahlen)" Then
            ' Same guard as for the private address: the lookup needs an empty work postcode and a
            ' non-empty work place, and it is skipped in no-postcode mode.
            If Len(teBerufPlz.Text) = 0 And Len(teBerufOrt.Text) > 0 Then

                rsOrt.Index = "Ort"
                rsOrt.Seek("=", teBerufOrt.Text)
                If Not rsOrt.NoMatch Then
                    ' The filled postcode and country stay in the boxes only; this handler does
                    ' not write them to drvPers.
                    teBerufPlz.Text = CStr(rsOrt.Fields("Plz").Value)
                    teBerufLand.Text = rsOrt.Name
                Else
                    MessageBox.Show("impress kennt die Ortschaft nicht. Im Fenster Personen im Menü Extra / Einstellungen können neue Ortschaften eingegeben werden.", "Fehlende Ortschaft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Restores the "Plz" index that the Seek in teBerufPlz_LostFocus expects.
                rsOrt.Index = "Plz"
            End If
        End If

    End Sub
    Private Sub teBerufOrt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufOrt.GotFocus
        vGotFocus = teBerufOrt.Text
        teBerufOrt.SelectAll()
    End Sub
    ''' <summary>
    ''' Writes only BerufLand; after a successful postcode lookup the country is saved through
    ''' SpeichernPlzOrtBeruf instead.
    ''' </summary>
    Private Sub teBerufLand_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufLand.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufLand.Text Then
                drvPers.BeginEdit()
                drvPers("BerufLand") = teBerufLand.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufLand_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufLand.GotFocus
        vGotFocus = teBerufLand.Text
        teBerufLand.SelectAll()
    End Sub
    ''' <summary>
    ''' Work phone numbers are stored as free text, exactly as entered.
    ''' </summary>
    Private Sub teBerufTelefon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufTelefon.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufTelefon.Text Then
                drvPers.BeginEdit()
                drvPers("BerufTelefon") = teBerufTelefon.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufTelefon_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufTelefon.GotFocus
        vGotFocus = teBerufTelefon.Text
        teBerufTelefon.SelectAll()
    End Sub
    Private Sub teBerufHandy_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufHandy.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufHandy.Text Then
                drvPers.BeginEdit()
                drvPers("BerufHandy") = teBerufHandy.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    Private Sub teBerufHandy_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufHandy.GotFocus
        vGotFocus = teBerufHandy.Text
        teBerufHandy.SelectAll()
    End Sub
    ''' <summary>
    ''' Writes BerufMail1 when the text differs from the focus snapshot; clearing the box saves an
    ''' empty string rather than skipping the write.
    ''' </summary>
    Private Sub teBerufMail1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufMail1.LostFocus
        If vNeuRB = False Then
            If vGotFocus <> teBerufMail1.Text Then
                drvPers.BeginEdit()
                drvPers("BerufMail1") = teBerufMail1.Text
                drvPers("WriteDate") = Now
                drvPers.EndEdit()
                PersChangeFields()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Snapshot for teBerufMail1_LostFocus; selecting all text lets the user overwrite the address
    ''' in one go.
    ''' </summary>
    Private Sub teBerufMail1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teBerufMail1.GotFocus
        vGotFocus = teBerufMail1.Text
        teBerufMail1.SelectAll()
    End Sub

End Class
