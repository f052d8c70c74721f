' Connects to the open Solid Edge draft, finds its revision table by title, loads the rows into a
' DataTable bound to the grid, and writes edited rows back into the drawing. The Load handler
' calls four steps in a fixed order. SetzeForm restores window geometry from the registry, checks
' the license and loads the XML settings. LeseSettings reads from that XML, so it must come after.
' LeseTabelle locates the table, and SetzeGrid needs both that table and the configured header
' names. All state is shared through the SolidEdge and SERevTabSet members, and Closing saves the
' window geometry back to the registry.
Imports Microsoft.Win32
Imports System.ComponentModel

Namespace SERevTab
Public Class SERevTab
  Private frmLizenz As WH_Lizenz

  ''' <summary>
  ''' Ends the whole process with End if there is no Solid Edge connection or the active document
  ''' type is not "detail", so none of the later steps run against a wrong document.
  ''' </summary>
  Private Sub SERevTab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    frmLizenz = New WH_Lizenz
    SetzeForm()
    If (SolidEdge.SolidEdgeTest) Then
      If SolidEdge.strSEType <> "detail" Then
        MessageBox.Show("ACHTUNG: aktuelles Dokument" & vbNewLine & SolidEdge.objSEdoc.name & vbNewLine & "ist KEIN Draft Dokument!", "FEHLER", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End
      End If
    Else
      MessageBox.Show("Fehler bei Verbindung zu Solid Edge", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End
    End If
    ' The license flag was set by SetzeForm above, so without a license the grid still loads but
    ' cannot be written to the drawing.
    btnSchreiben.Enabled = SolidEdge.bLizenz

    '*** PropSets ***'
    SolidEdge.objPropSets = SolidEdge.objDftDoc.Properties

    '*******************

    LeseSettings()
    LeseTabelle()
    SetzeGrid()

  End Sub

#Region "Private Sub SetzeForm()"
  ''' <summary>
  ''' Restores window position and size, sets the license state, loads the settings XML and assigns
  ''' tooltips in both languages.
  ''' </summary>
  Private Sub SetzeForm()              '' Fenstergröße- und Position setzen

    ' These defaults apply only if the registry key can neither be opened nor created.
    Dim iXpos, iYpos, iBreite, iHöhe As Integer
    iXpos = 0
    iYpos = 0
    iBreite = 750
    iHöhe = 750


    ' ***** Test aktiv? *****
    If Command.ToLower = "test" Then
      SERevTabSet.bTeste = True
    End If

    '*****************************************************
    '*** Fenstertitel mit Versionhinweis aktualisieren ***'
    Me.Text = SERevTabSet.sFormTitel

    '*****************************************
    '*** Registry auslesen, ggf. erzeugen  ***'
    SERevTabSet.regApp = Registry.CurrentUser.OpenSubKey(SERevTabSet.sAppReg, True)
    ' The key is opened writable, and created on first run, because the Closing handler writes the
    ' geometry back into it.
    If SERevTabSet.regApp Is Nothing Then SERevTabSet.regApp = Registry.CurrentUser.CreateSubKey(SERevTabSet.sAppReg)

    If SERevTabSet.regApp IsNot Nothing Then
      Dim strBuffer As String = ""
      iXpos = CInt(SERevTabSet.regApp.GetValue("Xpos", 50))
      If iXpos < 0 Then iXpos = 0
      iYpos = CInt(SERevTabSet.regApp.GetValue("Ypos", 50))
      If iYpos < 0 Then iYpos = 0
      ' Stored sizes are clamped to a range, e.g. a saved width of 800 becomes 600 and 300 becomes
      ' 475; a missing height gives 400.
      iBreite = CInt(SERevTabSet.regApp.GetValue("Breite", 475))
      If iBreite < 475 Then iBreite = 475
      If iBreite > 600 Then iBreite = 600
      iHöhe = CInt(SERevTabSet.regApp.GetValue("Höhe", 400))
      If iHöhe < 400 Then iHöhe = 400
      If iHöhe > 600 Then iHöhe = 600

      Me.Left = iXpos
      Me.Top = iYpos
      Me.Height = iHöhe
      Me.Width = iBreite

      iAppNum = 22104

      SERevTabSet.sLicensecode = CStr(SERevTabSet.regApp.GetValue("LizenzID", ""))

      '' Domain User
      Dim dZeitStart As DateTime = DateTime.Now
      ' The domain check runs first; the license code from the registry is checked only when the
      ' domain check returns False.
      SolidEdge.bLizenz = PrüfeDomain()

      '' Berechnete Laufzeit
      Dim dZeitstop As Date = Now
      Dim dLaufzeit As TimeSpan = dZeitstop.Subtract(dZeitStart)
      ' Formats the elapsed time as seconds and fractional digits, e.g. 1.25 s gives " Prüfe
      ' Domain in: 01.2500 Sek.".
      strBuffer = String.Format(" Prüfe Domain in: {0}.{1} Sek.", dLaufzeit.ToString("ss"), dLaufzeit.ToString("ffff"))

      If SolidEdge.bLizenz = False Then

        dZeitStart = DateTime.Now
        SolidEdge.bLizenz = PrüfeLizenz(SERevTabSet.sLicensecode)
        '' Berechnete Laufzeit
        dZeitstop = Now
        dLaufzeit = dZeitstop.Subtract(dZeitStart)
        strBuffer = String.Format(" PrüfeLizenz in: {0}.{1} Sek.", dLaufzeit.ToString("ss"), dLaufzeit.ToString("ffff"))

        ' Only in test mode, enabled by the command-line argument "test", is the duration of the
        ' license check shown.
        If SERevTabSet.bTeste Then MessageBox.Show("Prüfe Lizenz in" & vbNewLine & (dLaufzeit.ToString), Application.ProductName)
      End If

      ' Without a license the main window is minimized and the license input form is shown
      ' instead; loading continues afterwards.
      If SolidEdge.bLizenz = False Then
        '' Falls keine Lizenz verfügbar, dann Eingabefeld einblenden
        Me.WindowState = FormWindowState.Minimized
        WH_Lizenz.Show()
        WH_Lizenz.Focus()
      Else
        Me.Enabled = True
      End If

    End If

    '***************************************************'
    '*** Einstellungen aus XML Datei lesen           ***'
    SERevTabSet.objXML = New Xml.XmlDocument

    ' The settings file is expected next to the executable. A load failure only shows a message,
    ' and the reads in LeseSettings then report their own errors.
    SERevTabSet.sXML = Application.StartupPath & "\SERevTabelle.xml"

    Try
      SERevTabSet.objXML.Load(SERevTabSet.sXML)
    Catch ex As Exception
      MessageBox.Show("Fehler beim Laden der Einstellungsdatei!" & vbNewLine & vbNewLine & SERevTabSet.sXML, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

    ' German and English tooltip providers are both attached to the same buttons.
    ttGerman.SetToolTip(btnEnde, "Das Makro SERevTab wird beendet, aktuelle Position  und Größe in die Registry geschrieben!")
    ttGerman.SetToolTip(btnNeu, "Fügt - solange das definierte Maximum nicht erreicht ist - eine weitere Zeile in die Tabelle ein" & vbNewLine & _
                        "Revisionsnummer, Benutzername und Datum werden dabei automatisch gelesen und einghetragen!")
    ttGerman.SetToolTip(btnSchreiben, "Die aktuelle Tabelle wird in der Solid Edge Zeichnung aktualisiert!")
    ttGerman.SetToolTip(btnDelete, "Alle Tabellenzeilen werden geleert (Inhalte gelöscht)" & vbNewLine & _
                        "Die leeren Zeilen bleiben in der Tabelle erhalten")
    ttGerman.SetToolTip(btnDelRow, "Alle Tabellenzeilen werden gelöscht " & vbNewLine & _
                        "Ebenso die Einträge in der Solid Edge Tabelle!")


    ttEnglish.SetToolTip(btnEnde, "The macro will be closed, alle setting, position and size will be written into the rgistry!")
    ttEnglish.SetToolTip(btnNeu, "will add another line - as long s the maximum number of lines is not reached" & vbNewLine & _
                        "Revisionsnumber, Username and Date will be read and entered automatically!")
    ttEnglish.SetToolTip(btnSchreiben, "The current table will be written into the Solid Edge draft table!")
    ttEnglish.SetToolTip(btnDelete, "All lines will be erased and resetet" & vbNewLine & _
                        "Empty lines are be kept in the draft table")
    ttEnglish.SetToolTip(btnDelRow, "All lines will be deleted " & vbNewLine & _
                        "Same is done in Solid Edge draft table!")

  End Sub '' SetzeForm()
#End Region

#Region "Private Sub LeseSettings()"
  ''' <summary>
  ''' Uses three separate Try blocks so a broken table, column or user section reports only its own
  ''' error and the other sections are still read.
  ''' </summary>
  Private Sub LeseSettings()

    Try
      '' ***** Allgemeine Angaben lesen *****'
      SERevTabSet.sNodes = "/SERevTabelle/Table"
      SERevTabSet.oNode = SERevTabSet.objXML.SelectSingleNode(SERevTabSet.sNodes)
      SERevTabSet.strTitel = SolidEdge.LeseAttribute(SERevTabSet.oNode, "name")

      SERevTabSet.iRowMax = CInt(SolidEdge.LeseAttribute(SERevTabSet.oNode, "max"))
      ' A max attribute of 0 means no practical limit and is replaced by 1000 rows.
      If SERevTabSet.iRowMax = 0 Then SERevTabSet.iRowMax = 1000
      ' This value is used as the DateTime format string when a new row is added.
      SERevTabSet.strDatum = SolidEdge.LeseAttribute(SERevTabSet.oNode, "datum")

    Catch ex As Exception
      MessageBox.Show("Fehler beim Lesen der Tabelleneinstellungen" & vbNewLine & ex.Message)
    End Try


    '' ***** Spaltenangaben lesen *****'
    Try
      SERevTabSet.sNodes = "/SERevTabelle/Columns"
      SERevTabSet.oNode = SERevTabSet.objXML.SelectSingleNode(SERevTabSet.sNodes)
      SERevTabSet.strRev = SolidEdge.LeseAttribute(SERevTabSet.oNode, "rev")
      SERevTabSet.strName = SolidEdge.LeseAttribute(SERevTabSet.oNode, "name")
      SERevTabSet.strDate = SolidEdge.LeseAttribute(SERevTabSet.oNode, "date")
    Catch ex As Exception
      MessageBox.Show("Fehler beim Lesen der Spalteneinstellungen" & vbNewLine & ex.Message)
    End Try


    ' Builds the map from lowercase login name to the user's sign. Keys are lowered so they match
    ' the lowercased login name built in btnNeu_Click.
    Try
      '' ***** Benutzer lesen *****'
      '' Schlüssel für User in Kleinbuchstaben
      SERevTabSet.sNodes = "/SERevTabelle/Users/User"
      SERevTabSet.oNodes = SERevTabSet.objXML.SelectNodes(SERevTabSet.sNodes)

      With SERevTabSet.dicUser
        .Clear()
        Dim oChildNode As Xml.XmlNode
        For Each oChildNode In SERevTabSet.objXML.SelectNodes(SERevTabSet.sNodes)
          Dim strKey As String = Nothing
          Dim strSign As String = Nothing
          ' User nodes without a sys attribute are skipped. A duplicate sys value makes Add throw,
          ' and then the remaining users are not loaded.
          If Not (oChildNode.Attributes("sys") Is Nothing) Then
            strKey = oChildNode.Attributes("sys").Value.ToLower
            strSign = oChildNode.Attributes("sign").Value
            .Add(strKey, strSign)
          End If
        Next

      End With
    Catch ex As Exception
      MessageBox.Show("Fehler beim Lesen der Benutzerabkürzungen" & vbNewLine & ex.Message)
    End Try

  End Sub
#End Region

#Region "Private Sub LeseTabelle()"
  ''' <summary>
  ''' Searches the drawing's tables for one whose first title contains the configured title text;
  ''' this is a substring match, not an exact one.
  ''' </summary>
  Private Sub LeseTabelle()
    '*********************************************
    '*** Tabelle mit passendem Titel in der Zeichnung suchen

    SolidEdge.objTables = SolidEdge.objDftDoc.Tables
    ' The loop variable is the shared table reference itself. A match keeps it through Exit For;
    ' otherwise it is reset to Nothing, so it is Nothing after the loop when no table matched.
    For Each SolidEdge.objTable In SolidEdge.objTables
      With SolidEdge.objTable
        If .Titles.Count > 0 Then
          If .Titles.Item(1).value.Contains(SERevTabSet.strTitel) Then Exit For
        End If
      End With
      SolidEdge.objTable = Nothing
    Next

    ' Without a matching table the process ends, because every later step needs it.
    If SolidEdge.objTable Is Nothing Then
      Dim strMsg As String = ""
      strMsg = "Fehler in der Solid Edge Draft:" & vbNewLine & SolidEdge.objDftDoc.Name & vbNewLine & vbNewLine _
        & "wurde keine Tabelle mit dem Titel: " & vbTab & SERevTabSet.strTitel & vbTab & " gefunden!"
      MessageBox.Show("Error in  Solid Edge Draft:" & vbNewLine & SolidEdge.objDftDoc.Name & vbNewLine & vbNewLine _
        & "there was no table found with name: " & vbNewLine & SERevTabSet.strTitel, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End
    End If
  End Sub
#End Region

#Region "Private Sub SetzeGrid()"
  ''' <summary>
  ''' Mirrors the Solid Edge table into the DataTable and grid. Column 0 is an ID column, so
  ''' DataTable and grid column iCol line up with 1-based Solid Edge column iCol.
  ''' </summary>
  Private Sub SetzeGrid()
    Dim iRow, iCol As Integer
    iRow = 0
    iCol = 0
    '' ***** Datencollumns  beschreiben *****'
    With SERevTabSet.dtRevisions.Columns
      .Add("ID")

      For iCol = 1 To SolidEdge.objTable.Columns.Count
        Dim strTitel As String
        strTitel = SolidEdge.objTable.Columns.Item(iCol).Header

        .Add(strTitel)
        ' When a header equals a configured column name, its index is recorded so new rows can
        ' fill revision, name and date by position.
        Select Case strTitel
          Case SERevTabSet.strRev
            SERevTabSet.iRev = iCol
          Case SERevTabSet.strName
            SERevTabSet.iName = iCol
          Case SERevTabSet.strDate
            SERevTabSet.iDate = iCol
        End Select
      Next
    End With
    SERevTabSet.bsRevision.DataSource = (SERevTabSet.dtRevisions)
    dgvRevisions.DataSource = (SERevTabSet.bsRevision)
    With dgvRevisions

      ' The ID column is hidden and frozen, so the visible columns correspond one-to-one to the
      ' drawing's columns.
      Dim gridColId As DataGridViewColumn = .Columns("ID")
      With gridColId
        .Width = 40
        .MinimumWidth = 40
        .Frozen = True
        .Visible = False
      End With

      ' Fills the alignment dictionary used below, keyed by the Solid Edge DataAlignment value
      ' converted to Short.
      SolidEdge.SetzeAlignments()
      With SolidEdge.objTable
        For iCol = 1 To SolidEdge.objTable.Columns.Count
          ' Drawing column widths are converted to pixels by the scale factor iRelation.
          dgvRevisions.Columns(iCol).Width = CInt(.Columns.Item(iCol).Width * SERevTabSet.iRelation)
          dgvRevisions.Columns(iCol).DefaultCellStyle.Alignment = SolidEdge.dicAlignments.Item(CShort(.Columns.Item(iCol).DataAlignment))
        Next

        ' Reading stops at the first row whose first cell is empty, so rows after a blank one are
        ' never loaded.
        For iRow = 1 To .Rows.Count
          If .Item(iRow, 1).value = "" Then Exit For
          Dim drDataRow As DataRow
          drDataRow = SERevTabSet.dtRevisions.NewRow
          For iCol = 1 To .Columns.Count
            ' Copies cell text into the same column index, leaving the ID column empty.
            drDataRow.Item(iCol) = .Item(iRow, iCol).value
          Next
          SERevTabSet.dtRevisions.Rows.Add(drDataRow)
        Next
      End With
    End With
  End Sub
#End Region

#Region "Private Sub btnNeu_Click"
  Private Sub btnNeu_Click(sender As System.Object, e As System.EventArgs) Handles btnNeu.Click
    ' Takes the part of the login name after the backslash, e.g. "DOMAIN\MMuster" gives "mmuster".
    ' A name without a backslash makes index 1 fail.
    Dim strUserShort As String = My.User.Name.Split("\"c)(1).ToLower
    ' At the row limit the user may drop the oldest row (index 0) to make room; otherwise no row
    ' is added.
    If (SERevTabSet.dtRevisions.Rows.Count >= SERevTabSet.iRowMax) Then
      Select Case MessageBox.Show("ACHTUNG:" & vbNewLine & _
                                  "Maximale Anzahl " & CStr(SERevTabSet.iRowMax) & " von Zeilen wurde erreicht!" & vbNewLine & vbNewLine & _
                                  "Soll die erste Zeile aus der Liste gelöscht werden?", "ACHTUNG", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        Case Windows.Forms.DialogResult.Yes
          SERevTabSet.dtRevisions.Rows(0).Delete()
        Case Windows.Forms.DialogResult.No
          Exit Sub
      End Select
    End If

    Dim drDataRow As DataRow
    drDataRow = SERevTabSet.dtRevisions.NewRow
    ' The revision comes from the Revision entry of the document's ProjectInformation property
    ' set.
    drDataRow.Item(SERevTabSet.iRev) = SolidEdge.objPropSets.Item("ProjectInformation").Item("Revision").Value
    drDataRow.Item(SERevTabSet.iDate) = Now.ToString(SERevTabSet.strDatum)
    drDataRow.Item(SERevTabSet.iName) = BenutzerName(strUserShort)
    SERevTabSet.dtRevisions.Rows.Add(drDataRow)

  End Sub

  ''' <summary>
  ''' Returns the configured sign for the login name, or the login name itself when it has no entry.
  ''' </summary>
  Private Function BenutzerName(strUserLongName As String) As String
    If (SERevTabSet.dicUser.ContainsKey(strUserLongName)) Then
      Return SERevTabSet.dicUser(strUserLongName)
    Else
      Return (strUserLongName)
    End If
  End Function
#End Region

#Region "Private Sub btnSchreiben_Click"
  ''' <summary>
  ''' Empties every cell first, then writes the grid row by row, so drawing rows beyond the grid's
  ''' row count remain blank rather than keeping old values.
  ''' </summary>
  Private Sub btnSchreiben_Click(sender As System.Object, e As System.EventArgs) Handles btnSchreiben.Click

    '' Normal
    SolidEdge.objApp.StatusBar = "Aktualisiere Revisionstabelle!"
    ' Screen updating stays off while the cells are written and is turned back on before the
    ' refresh commands run.
    SolidEdge.objApp.ScreenUpdating = False

    LeereTabelle()

    Dim iLastCol As Integer
    With dgvRevisions
      ' The last grid column index equals the drawing's column count because grid column 0 is the
      ' hidden ID.
      iLastCol = .ColumnCount - 1
      For iRow As Integer = 1 To .RowCount
        ' Adds a drawing row when the grid has more rows than the table.
        If iRow > SolidEdge.objTable.Rows.Count Then
          SolidEdge.objTable.Rows.Add(iRow, True)
        End If
        For iCol As Integer = 1 To iLastCol

            ' The grid row is zero-based while drawing rows are 1-based, hence iRow - 1.
            SolidEdge.objTable.Item(iRow, iCol).value = .Item(iCol, iRow - 1).FormattedValue.ToString

        Next
      Next
    End With

    SolidEdge.objApp.ScreenUpdating = True
    SolidEdge.objApp.StartCommand(CType(10180, SolidEdgeFramework.SolidEdgeCommandConstants))
    SolidEdge.objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.seRefreshViewCommand)

  End Sub
#End Region

#Region "Private Sub LeereTabelle()"
  ''' <summary>
  ''' Clears cell contents but keeps the number of rows in the drawing table.
  ''' </summary>
  Private Sub LeereTabelle()
    Dim iRow, iCol As Integer
    iRow = 0
    iCol = 0
    With SolidEdge.objTable
      For iRow = 1 To .Rows.Count
        For iCol = 1 To .Columns.Count
          .Item(iRow, iCol).value = ""
        Next
      Next
    End With
  End Sub
#End Region

#Region "Private Sub LöscheZeilen()"
  ''' <summary>
  ''' Deletes from the last row backwards so earlier row indices do not shift while deleting.
  ''' </summary>
  Private Sub LöscheZeilen()
    Dim iRow As Integer = 0
    With SolidEdge.objTable
      For iRow = .Rows.Count To 1 Step -1
        .Rows.Item(iRow).Delete()
      Next
    End With
  End Sub
#End Region

  Private Sub btnEnde_Click(sender As Object, e As EventArgs) Handles btnEnde.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Clears the document selection and saves the geometry as strings; SetzeForm reads these back
  ''' with CInt on the next start.
  ''' </summary>
  Private Sub SERevTab_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
    SolidEdge.objDftDoc.SelectSet.RemoveAll()
    SERevTabSet.regApp.SetValue("Xpos", Me.Left.ToString)
    SERevTabSet.regApp.SetValue("Ypos", Me.Top.ToString)
    SERevTabSet.regApp.SetValue("Breite", Me.Width.ToString)
    SERevTabSet.regApp.SetValue("Höhe", Me.Height.ToString)
  End Sub

  ''' <summary>
  ''' Empties the grid data and the drawing cells, keeping the drawing's rows.
  ''' </summary>
  Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
    SERevTabSet.dtRevisions.Clear()
    LeereTabelle()
    SolidEdge.objApp.StartCommand(CType(10180, SolidEdgeFramework.SolidEdgeCommandConstants))
  End Sub

  ''' <summary>
  ''' Empties the grid data and deletes every row of the drawing table as well.
  ''' </summary>
  Private Sub btnDeleteRow_Click(sender As System.Object, e As System.EventArgs) Handles btnDelRow.Click
    SERevTabSet.dtRevisions.Clear()
    LöscheZeilen()
    SolidEdge.objApp.StartCommand(CType(10180, SolidEdgeFramework.SolidEdgeCommandConstants))
  End Sub
End Class ' SERevTab
End Namespace ' SERevTab
