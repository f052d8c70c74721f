Namespace My
  ''' <summary>
  ''' The start: the compiler's own Main runs this application, whose main form is the SERevTab
  ''' default instance (WH_Lizenz reaches it through My.Forms.SERevTab).
  ''' </summary>
  Partial Friend Class MyApplication

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
      MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
      Me.EnableVisualStyles = True
      Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.SERevTab.SERevTab
    End Sub
  End Class
End Namespace
