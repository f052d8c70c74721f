Namespace SERevTab
Public Class WH_Lizenz
  Private Sub WH_Lizenz_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    lblSysID.Text = "Dies ist die SystemID Ihrer aktuellenKonfiguration (geben Sie uns diesen Code bekannt, um Ihre Registrierungslizenz zu erhalten)"
    lblLizenz.Text = "Tragen Sie hier Ihren gültigen Registrierungscode ein, den Sie von uns erhalten haben"

    ' Testversion ausblenden, um dann von hier aus dein Hauptform sichtbar zu machen
    My.Forms.SERevTab.Visible = False

    ' Identer erfragen und anzeigen
    txtSysID.Text = WH_System.SystemCode

    ' WH_Lizenz an die gewünschte Position platzieren
    Me.Left = 50
    Me.Top = 100

    ' Cursor in Feld Lizenz setzen
    txtLizenz.Focus()
  End Sub

  ''' <summary>
  ''' Any close of this dialog, including the X button and Alt+F4, ends the whole process with End.
  ''' The trial path must therefore hide the dialog, never close it.
  ''' </summary>
  Private Sub WH_Lizenz_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    ' Wenn Fenster geschlossen wird ohne Registrierung--> dann Anwendung beenden
    ' Verhindert vorzeitigen Abbruch der Anwendung

    End
  End Sub

  ''' <summary>
  ''' The key goes into the registry only after PrüfeLizenz accepts it. The process then ends, so
  ''' the key takes effect on the next start.
  ''' </summary>
  Private Sub btnRegistrieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRegistrieren.Click
    ' Prüfen, ob LizenzID eingetragen wurde
    If txtLizenz.Text = "" Then
      MessageBox.Show("Feld Appnum benötigt einen Inhalt!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If

    ' Prüfen, ob LizenzID korrekt ist
    SolidEdge.bLizenz = WH_System.PrüfeLizenz(txtLizenz.Text)

    ' On a wrong key the dialog stays open for another try.
    If Not SolidEdge.bLizenz Then
      MessageBox.Show("ACHTUNG:" & vbCrLf &
                      "Fehler in Registriercode" & vbCrLf &
                      "Überprüfen Sie nochmals Ihren Systemcode und die gewünschte Applikation!" & vbCrLf & vbCrLf &
                      "Senden Sie ggf. diese Daten nochmals an uns und lassen sich einen neuen Registrierschlüssel generieren!",
                      "Fehler",
                      MessageBoxButtons.OK,
                      MessageBoxIcon.Error)

      Exit Sub
    End If

    ' Meldung, dass Code richtig übernommen wird.
    MessageBox.Show("HINWEIS:" & vbCrLf &
                                "Lizenzschlüssel wurde richtig übertragen!" & vbCrLf &
                                 "Die Anwendung " & Application.ProductName & "wird nun in die Registry eingetragen" & vbCrLf & vbCrLf &
                                "Starten Sie danach die Anwendung erneut!",
                                "Registrierung erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)

    ' LizenzID in Registery eintragen
    SERevTabSet.regApp.SetValue("LizenzID", txtLizenz.Text)

    End
  End Sub

  ''' <summary>
  ''' Click and DoubleClick select the whole text too, so a pasted key replaces it.
  ''' </summary>
  Private Sub txtLizenz_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtLizenz.Enter, txtLizenz.DoubleClick, txtLizenz.Click
    txtLizenz.SelectAll()
  End Sub

  Private Sub txtSysId_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtSysID.Enter, txtSysID.DoubleClick, txtSysID.Click
    txtSysID.SelectAll()
  End Sub

  Private Sub btnTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTest.Click
    My.Forms.SERevTab.Text = "TESTVERSION - " & SERevTabSet.sFormTitel
    My.Forms.SERevTab.WindowState = FormWindowState.Normal
    ' Hide instead of Close, so FormClosing does not run and the program keeps going in trial
    ' mode.
    Me.Hide()
  End Sub
End Class
End Namespace
