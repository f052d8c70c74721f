''' <summary>Jobs 1 and 2: the start and the licence dialog, and the rules they rest on.</summary>
Public Class StartTests
  <Fact>
  Public Sub StartShowsTheRevisionTableOfTheDraft()
    Dim lstTexte As New List(Of String)
    Dim objForm As SERevTab.SERevTab = Starte(lstTexte:=lstTexte)

    With objForm.dgvRevisions
      ' The hidden ID column comes first; Gitter skips it when joining cells.
      Assert.Equal({"ID", "Rev", "Text", "Name", "Datum"}, .Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
      Assert.False(.Columns(0).Visible)
      ' The widths in metres become pixels at 5000 per metre, for example 0.01 gives 50 and 0.04
      ' gives 200.
      Assert.Equal({50, 200, 75, 100}, .Columns.Cast(Of DataGridViewColumn).Skip(1).Select(Function(c) c.Width))
      ' The draft's column alignment attributes 1, 0, 16 and 2 show up, in that order, as these
      ' grid alignments.
      Assert.Equal({"MiddleCenter", "MiddleLeft", "MiddleLeft", "MiddleRight"}, .Columns.Cast(Of DataGridViewColumn).Skip(1).Select(Function(c) c.DefaultCellStyle.Alignment.ToString))
    End With
    ' Reading stops at the first row whose first cell is empty.
    Assert.Equal({"A|neu|MM|01.02.2026", "B|Bohrung|EM|03.03.2026"}, Gitter(objForm))
    ' No licence here: the check refuses and Write Table stays disabled.
    Assert.Contains("ACHTUNG: Fehler bei Prüfe Lizenz", lstTexte)
    ' With the licence check failing, writing to the drawing stays off.
    Assert.False(objForm.btnSchreiben.Enabled)
  End Sub

  <Fact>
  Public Sub LicenceDialogRefusesAndTrialModeShowsTheMainWindow()
    Dim objForm As SERevTab.SERevTab = Starte()
    Dim objLizenz As SERevTab.WH_Lizenz = Formulare().WH_Lizenz
    Assert.True(objLizenz.Visible)

    objLizenz.txtLizenz.Text = ""
    ' An empty code yields exactly one message, and no registration is attempted.
    Assert.Equal({"Feld Appnum benötigt einen Inhalt!"}, Meldungen(Sub() Rufe(objLizenz, "btnRegistrieren_Click")))
    objLizenz.txtLizenz.Text = "1 2 3 4 5 6"
    Assert.Contains(Meldungen(Sub() Rufe(objLizenz, "btnRegistrieren_Click")), Function(t) t.Contains("Fehler in Registriercode"))
    Assert.True(objLizenz.Visible)
    ' A rejected code must leave no LizenzID value in the program's registry key.
    Assert.Null(SERevTab.SERevTabSet.regApp.GetValue("LizenzID"))

    Rufe(objLizenz, "btnTest_Click")
    ' Trial mode prefixes the title but still keeps Write Table disabled.
    Assert.StartsWith("TESTVERSION - SERevTab - ", objForm.Text)
    Assert.False(objLizenz.Visible)
    Assert.False(objForm.btnSchreiben.Enabled)
  End Sub

  <Fact>
  Public Sub SettingsRules()
    SERevTab.SERevTabSet.objXML = New Xml.XmlDocument
    SERevTab.SERevTabSet.objXML.LoadXml("<SERevTabelle><Table name='Rev' max='0' datum='yyyy'/><Columns rev='R' name='N' date='D'/>" &
                                        "<Users><User sys='MMuster' sign='MM'/><User sign='XX'/></Users></SERevTabelle>")
    ' These settings must pass LeseSettings without any message box.
    Assert.Empty(Meldungen(Sub() Rufe(New SERevTab.SERevTab, "LeseSettings")))
    ' Keys are lower-cased; a user without login name is skipped; max 0 means 1000 rows.
    Assert.Equal({"mmuster"}, SERevTab.SERevTabSet.dicUser.Keys)
    ' max='0' is read as a limit of 1000 rows.
    Assert.Equal(1000, SERevTab.SERevTabSet.iRowMax)
  End Sub

  <Fact>
  Public Sub DomainCheckRefusesThisMachine()
    Assert.False(CBool(SERevTab.WH_System.PrüfeDomain()))
  End Sub

  <Fact>
  Public Sub NoConnectionWithoutAnOpenDocument()
    ' Pointing SEREVTAB_DRAFT at a file that does not exist leaves the stub with no document, so
    ' ActiveDocument is Nothing and SolidEdgeTest takes its early exit.
    Environment.SetEnvironmentVariable("SEREVTAB_DRAFT", Datei & ".fehlt")
    Assert.False(SERevTab.SolidEdge.SolidEdgeTest())
  End Sub
End Class
