Imports Microsoft.Win32

''' <summary>Jobs 3 to 7, through the form's own handlers; results read from the grid, the draft file or the registry.</summary>
Public Class JobTests
  ''' <summary>
  ''' Lower-cased to match dicUser, whose keys the settings reader lower-cases (see SettingsRules).
  ''' </summary>
  Private ReadOnly strLogin As String = Environment.UserName.ToLower
  Private ReadOnly strHeute As String = Now.ToString("dd.MM.yyyy")

  <Fact>
  Public Sub NewEntryAddsRevisionDateAndInitials()
    Dim objForm As SERevTab.SERevTab = Starte()
    SERevTab.SERevTabSet.dicUser(strLogin) = "TU"
    Rufe(objForm, "btnNeu_Click")
    ' The last grid row takes the revision "D" from the draft's Revision property, an empty text,
    ' the initials and today's date, for example "D||TU|" followed by the date.
    Assert.Equal("D||TU|" & strHeute, Gitter(objForm).Last)

    ' Without initials in the settings the login name is written.
    SERevTab.SERevTabSet.dicUser.Remove(strLogin)
    Rufe(objForm, "btnNeu_Click")
    Assert.Equal("D||" & strLogin & "|" & strHeute, Gitter(objForm).Last)
  End Sub

  <Fact>
  Public Sub AtTheMaximumNewEntryAsksToDropTheFirstRow()
    Dim objForm As SERevTab.SERevTab = Starte()
    SERevTab.SERevTabSet.iRowMax = 2
    ' The sample draft shows two rows, so with iRowMax 2 one question box appears; answering No
    ' adds nothing and leaves both rows.
    Assert.Single(Meldungen(Sub() Rufe(objForm, "btnNeu_Click"), DialogResult.No))
    Assert.Equal(2, Gitter(objForm).Length)

    Assert.Single(Meldungen(Sub() Rufe(objForm, "btnNeu_Click"), DialogResult.Yes))
    ' Answering Yes drops row A, so B moves to the top and the new D entry is last.
    Assert.Equal("B|Bohrung|EM|03.03.2026", Gitter(objForm).First)
    Assert.StartsWith("D|", Gitter(objForm).Last)
  End Sub

  <Fact>
  Public Sub WriteTableWritesTheGridAndEmptiesTheRest()
    Dim objForm As SERevTab.SERevTab = Starte()
    Rufe(objForm, "btnNeu_Click")
    Rufe(objForm, "btnSchreiben_Click")
    ' The grid's three rows overwrite the first three drawing rows, so the empty third row now
    ' holds the new entry, and the fourth row ("X") is emptied but kept.
    Assert.Equal({"A|neu|MM|01.02.2026", "B|Bohrung|EM|03.03.2026", Gitter(objForm)(2), "|||"}, Zeichnung())
    Dim objApp As Object = GetType(SERevTab.SolidEdge).GetField("objApp").GetValue(Nothing)
    ' objApp is read by late binding; screen updating must be back on after writing.
    Assert.True(objApp.ScreenUpdating)
  End Sub

  <Fact>
  Public Sub WriteTableAddsDrawingRows()
    Dim objForm As SERevTab.SERevTab = Starte(Entwurf(Zeile("A", "neu", "MM", "01.02.2026")))
    Rufe(objForm, "btnNeu_Click")
    Rufe(objForm, "btnNeu_Click")
    Rufe(objForm, "btnSchreiben_Click")
    Assert.Equal(Gitter(objForm), Zeichnung())
    ' The draft starts with one row and the grid then holds three, so writing has to add two
    ' drawing rows.
    Assert.Equal(3, Zeichnung().Length)
  End Sub

  <Fact>
  Public Sub EraseContentEmptiesGridAndCellsButKeepsRows()
    Dim objForm As SERevTab.SERevTab = Starte()
    Rufe(objForm, "btnDelete_Click")
    Assert.Empty(Gitter(objForm))
    ' All four drawing rows stay, with each cell blank.
    Assert.Equal({"|||", "|||", "|||", "|||"}, Zeichnung())
  End Sub

  <Fact>
  Public Sub DeleteLinesEmptiesGridAndDeletesDrawingRows()
    Dim objForm As SERevTab.SERevTab = Starte()
    Rufe(objForm, "btnDeleteRow_Click")
    Assert.Empty(Gitter(objForm))
    Assert.Empty(Zeichnung())
  End Sub

  <Fact>
  Public Sub EndStoresPositionAndSizeForTheNextStart()
    Dim objForm As SERevTab.SERevTab = Starte()
    objForm.Location = New Drawing.Point(123, 45)
    Dim objSize As Drawing.Size = objForm.Size
    Rufe(objForm, "btnEnde_Click")

    Dim objKey As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\CadCam\SERevTab")
    Assert.Equal({"123", "45", CStr(objSize.Width), CStr(objSize.Height)}, {"Xpos", "Ypos", "Breite", "Höhe"}.Select(Function(x) objKey.GetValue(x)))
    ' A fresh start must read the stored position back from the registry.
    Assert.Equal(New Drawing.Point(123, 45), Starte().Location)
  End Sub
End Class
