Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the program's main form on a draft that the test writes, under the stand-in.</summary>
Friend Module Hilfe
  Friend ReadOnly Datei As String = IO.Path.Combine(IO.Path.GetTempPath(), "SERevTab.Tests.draft.xml")

  Friend Function Zeile(ParamArray strCells() As String) As String
    Return "<Row>" & String.Concat(strCells.Select(Function(x) "<Cell>" & x & "</Cell>")) & "</Row>"
  End Function

  ''' <summary>A draft with another table first, and a revision table whose third row is empty.</summary>
  Friend Function Entwurf(ParamArray strRows() As String) As String
    Return "<Draft environment='Detail'>" &
      "<Properties name='ProjectInformation'><Property name='Revision'>D</Property></Properties>" &
      "<Table><Title>Stückliste</Title><Column header='Pos' width='0.01' alignment='0'/>" & Zeile("1") & "</Table>" &
      "<Table><Title>Änderungen der Zeichnung</Title>" &
      "<Column header='Rev' width='0.01' alignment='1'/><Column header='Text' width='0.04' alignment='0'/>" &
      "<Column header='Name' width='0.015' alignment='16'/><Column header='Datum' width='0.02' alignment='2'/>" &
      String.Concat(If(strRows.Length > 0, strRows, {Zeile("A", "neu", "MM", "01.02.2026"), Zeile("B", "Bohrung", "EM", "03.03.2026"), Zeile("", "", "", ""), Zeile("X", "", "", "")})) &
      "</Table></Draft>"
  End Function

  ''' <summary>Runs the action, answering each message box that it shows; returns their texts.</summary>
  Friend Function Meldungen(aktion As Action, Optional antwort As DialogResult = DialogResult.OK) As List(Of String)
    Dim lstTexte As New List(Of String)
    Dim objTimer As New Timer With {.Interval = 100}
    AddHandler objTimer.Tick,
      Sub()
        For Each objBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType.Name = "MessageBoxForm" AndAlso x.DialogResult = DialogResult.None).ToList()
          lstTexte.Add(CStr(objBox.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objBox)))
          objBox.DialogResult = antwort
        Next
      End Sub
    objTimer.Start()
    Try
      aktion()
    Finally
      objTimer.Dispose()
    End Try
    Return lstTexte
  End Function

  ''' <summary>The program's forms as My.Forms holds them.</summary>
  Friend Function Formulare() As Object
    Return GetType(SERevTab.SERevTab).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
  End Function

  ''' <summary>Shows a new main form, as the program starts, on the given draft.</summary>
  Friend Function Starte(Optional strDraft As String = Nothing, Optional lstTexte As List(Of String) = Nothing) As SERevTab.SERevTab
    IO.File.WriteAllText(Datei, If(strDraft, Entwurf()))
    Environment.SetEnvironmentVariable("SEREVTAB_DRAFT", Datei)
    Threading.Thread.CurrentPrincipal = New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
    ' The program starts once a process: each test gets the module's table and binding anew.
    SERevTab.SERevTabSet.dtRevisions = New DataTable
    SERevTab.SERevTabSet.bsRevision = New BindingSource
    Dim objForms As Object = Formulare()
    objForms.SERevTab = Nothing
    Dim objForm As SERevTab.SERevTab = objForms.SERevTab
    Dim lstShown As List(Of String) = Meldungen(Sub() objForm.Show())
    If lstTexte IsNot Nothing Then lstTexte.AddRange(lstShown)
    Return objForm
  End Function

  ''' <summary>Calls a private step or handler of the form.</summary>
  Friend Sub Rufe(objForm As Form, strName As String)
    Dim objStep As MethodInfo = objForm.GetType.GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance)
    objStep.Invoke(objForm, If(objStep.GetParameters.Length = 0, Nothing, {objForm, EventArgs.Empty}))
  End Sub

  ''' <summary>The grid's rows, cells joined by "|".</summary>
  Friend Function Gitter(objForm As SERevTab.SERevTab) As String()
    Return objForm.dgvRevisions.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) c.FormattedValue))).ToArray()
  End Function

  ''' <summary>The rows of the draft file's revision table, cells joined by "|".</summary>
  Friend Function Zeichnung() As String()
    Dim objXml As New Xml.XmlDocument
    objXml.Load(Datei)
    Return objXml.SelectNodes("/Draft/Table[starts-with(Title, 'Änderungen')]/Row").Cast(Of Xml.XmlNode).Select(Function(r) String.Join("|", r.ChildNodes.Cast(Of Xml.XmlNode).Select(Function(c) c.InnerText))).ToArray()
  End Function
End Module
