Namespace SERevTab
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SERevTab
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SERevTab))
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
    Me.lblWH = New System.Windows.Forms.Label()
    Me.btnDelRow = New System.Windows.Forms.Button()
    Me.picLogo = New System.Windows.Forms.PictureBox()
    Me.dgvRevisions = New System.Windows.Forms.DataGridView()
    Me.btnNeu = New System.Windows.Forms.Button()
    Me.btnEnde = New System.Windows.Forms.Button()
    Me.btnSchreiben = New System.Windows.Forms.Button()
    Me.btnDelete = New System.Windows.Forms.Button()
    Me.ttGerman = New System.Windows.Forms.ToolTip(Me.components)
    Me.ttEnglish = New System.Windows.Forms.ToolTip(Me.components)
    Me.tlp1.SuspendLayout()
    CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dgvRevisions, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tlp1
    '
    Me.tlp1.BackColor = System.Drawing.Color.Transparent
    Me.tlp1.ColumnCount = 7
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
    Me.tlp1.Controls.Add(Me.lblWH, 0, 0)
    Me.tlp1.Controls.Add(Me.btnDelRow, 2, 2)
    Me.tlp1.Controls.Add(Me.picLogo, 6, 0)
    Me.tlp1.Controls.Add(Me.dgvRevisions, 0, 1)
    Me.tlp1.Controls.Add(Me.btnNeu, 0, 2)
    Me.tlp1.Controls.Add(Me.btnEnde, 4, 2)
    Me.tlp1.Controls.Add(Me.btnSchreiben, 3, 2)
    Me.tlp1.Controls.Add(Me.btnDelete, 1, 2)
    Me.tlp1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlp1.Location = New System.Drawing.Point(0, 0)
    Me.tlp1.Margin = New System.Windows.Forms.Padding(13, 12, 13, 12)
    Me.tlp1.Name = "tlp1"
    Me.tlp1.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
    Me.tlp1.RowCount = 3
    Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
    Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
    Me.tlp1.Size = New System.Drawing.Size(685, 567)
    Me.tlp1.TabIndex = 1
    '
    'lblWH
    '
    Me.lblWH.AutoEllipsis = True
    Me.lblWH.BackColor = System.Drawing.Color.Navy
    Me.lblWH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.tlp1.SetColumnSpan(Me.lblWH, 6)
    Me.lblWH.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblWH.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWH.ForeColor = System.Drawing.Color.White
    Me.lblWH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lblWH.Location = New System.Drawing.Point(11, 6)
    Me.lblWH.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
    Me.lblWH.Name = "lblWH"
    Me.lblWH.Padding = New System.Windows.Forms.Padding(20, 6, 7, 6)
    Me.lblWH.Size = New System.Drawing.Size(600, 68)
    Me.lblWH.TabIndex = 13
    Me.lblWH.Text = "Max Muster,  CAD/CAM - Consult"
    Me.lblWH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnDelRow
    '
    Me.btnDelRow.BackColor = System.Drawing.Color.OldLace
    Me.btnDelRow.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnDelRow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDelRow.ForeColor = System.Drawing.Color.Peru
    Me.btnDelRow.Location = New System.Drawing.Point(277, 460)
    Me.btnDelRow.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.btnDelRow.Name = "btnDelRow"
    Me.btnDelRow.Size = New System.Drawing.Size(125, 97)
    Me.btnDelRow.TabIndex = 2
    Me.btnDelRow.Text = "Delete Lines"
    Me.btnDelRow.UseVisualStyleBackColor = False
    '
    'picLogo
    '
    Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.picLogo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
    Me.picLogo.Location = New System.Drawing.Point(611, 6)
    Me.picLogo.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
    Me.picLogo.Name = "picLogo"
    Me.picLogo.Size = New System.Drawing.Size(63, 68)
    Me.picLogo.TabIndex = 14
    Me.picLogo.TabStop = False
    '
    'dgvRevisions
    '
    Me.dgvRevisions.AllowUserToAddRows = False
    Me.dgvRevisions.AllowUserToDeleteRows = False
    Me.dgvRevisions.AllowUserToResizeColumns = False
    Me.dgvRevisions.AllowUserToResizeRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.dgvRevisions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.dgvRevisions.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.GradientActiveCaption
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.Color.DarkBlue
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvRevisions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.dgvRevisions.ColumnHeadersHeight = 44
    Me.dgvRevisions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
    Me.tlp1.SetColumnSpan(Me.dgvRevisions, 7)
    Me.dgvRevisions.Dock = System.Windows.Forms.DockStyle.Fill
    Me.dgvRevisions.EnableHeadersVisualStyles = False
    Me.dgvRevisions.Location = New System.Drawing.Point(11, 78)
    Me.dgvRevisions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.dgvRevisions.Name = "dgvRevisions"
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvRevisions.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
    Me.dgvRevisions.RowHeadersVisible = False
    Me.dgvRevisions.RowHeadersWidth = 20
    Me.dgvRevisions.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvRevisions.RowsDefaultCellStyle = DataGridViewCellStyle4
    Me.dgvRevisions.RowTemplate.Height = 30
    Me.dgvRevisions.Size = New System.Drawing.Size(663, 374)
    Me.dgvRevisions.TabIndex = 31
    '
    'btnNeu
    '
    Me.btnNeu.BackColor = System.Drawing.Color.AliceBlue
    Me.btnNeu.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnNeu.ForeColor = System.Drawing.Color.DarkBlue
    Me.btnNeu.Location = New System.Drawing.Point(11, 460)
    Me.btnNeu.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.btnNeu.Name = "btnNeu"
    Me.btnNeu.Size = New System.Drawing.Size(125, 97)
    Me.btnNeu.TabIndex = 1
    Me.btnNeu.Text = "New Entry"
    Me.btnNeu.UseVisualStyleBackColor = False
    '
    'btnEnde
    '
    Me.btnEnde.BackColor = System.Drawing.Color.MistyRose
    Me.btnEnde.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnEnde.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnEnde.ForeColor = System.Drawing.Color.DarkRed
    Me.btnEnde.Location = New System.Drawing.Point(543, 460)
    Me.btnEnde.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.btnEnde.Name = "btnEnde"
    Me.btnEnde.Size = New System.Drawing.Size(125, 97)
    Me.btnEnde.TabIndex = 4
    Me.btnEnde.Text = "End"
    Me.ttGerman.SetToolTip(Me.btnEnde, "Beendet die SERevTab")
    Me.btnEnde.UseVisualStyleBackColor = False
    '
    'btnSchreiben
    '
    Me.btnSchreiben.BackColor = System.Drawing.Color.Honeydew
    Me.btnSchreiben.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnSchreiben.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSchreiben.ForeColor = System.Drawing.Color.DarkGreen
    Me.btnSchreiben.Location = New System.Drawing.Point(410, 460)
    Me.btnSchreiben.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.btnSchreiben.Name = "btnSchreiben"
    Me.btnSchreiben.Size = New System.Drawing.Size(125, 97)
    Me.btnSchreiben.TabIndex = 3
    Me.btnSchreiben.Text = "Write Table"
    Me.btnSchreiben.UseVisualStyleBackColor = False
    '
    'btnDelete
    '
    Me.btnDelete.BackColor = System.Drawing.Color.OldLace
    Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDelete.ForeColor = System.Drawing.Color.Peru
    Me.btnDelete.Location = New System.Drawing.Point(144, 460)
    Me.btnDelete.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(125, 97)
    Me.btnDelete.TabIndex = 2
    Me.btnDelete.Text = "Erase Content"
    Me.btnDelete.UseVisualStyleBackColor = False
    '
    'ttGerman
    '
    Me.ttGerman.Active = False
    Me.ttGerman.AutomaticDelay = 200
    Me.ttGerman.AutoPopDelay = 5000
    Me.ttGerman.InitialDelay = 200
    Me.ttGerman.IsBalloon = True
    Me.ttGerman.ReshowDelay = 40
    Me.ttGerman.ShowAlways = True
    Me.ttGerman.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
    Me.ttGerman.ToolTipTitle = "SERevTab"
    '
    'ttEnglish
    '
    Me.ttEnglish.AutomaticDelay = 200
    Me.ttEnglish.AutoPopDelay = 5000
    Me.ttEnglish.InitialDelay = 200
    Me.ttEnglish.IsBalloon = True
    Me.ttEnglish.ReshowDelay = 40
    Me.ttEnglish.ShowAlways = True
    Me.ttEnglish.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
    Me.ttEnglish.ToolTipTitle = "SERevTab"
    '
    'SERevTab
    '
    Me.AcceptButton = Me.btnNeu
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
    Me.ClientSize = New System.Drawing.Size(685, 567)
    Me.Controls.Add(Me.tlp1)
    Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.MaximumSize = New System.Drawing.Size(791, 720)
    Me.MinimumSize = New System.Drawing.Size(701, 481)
    Me.Name = "SERevTab"
    Me.Text = "SERevTab, M.Muster 2022"
    Me.TopMost = True
    Me.tlp1.ResumeLayout(False)
    CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dgvRevisions, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents tlp1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents lblWH As System.Windows.Forms.Label
  Friend WithEvents picLogo As System.Windows.Forms.PictureBox
  Friend WithEvents dgvRevisions As System.Windows.Forms.DataGridView
  Friend WithEvents btnEnde As System.Windows.Forms.Button
  Friend WithEvents btnSchreiben As System.Windows.Forms.Button
  Friend WithEvents btnDelete As System.Windows.Forms.Button
  Friend WithEvents btnNeu As System.Windows.Forms.Button
  Friend WithEvents ttGerman As System.Windows.Forms.ToolTip
  Friend WithEvents btnDelRow As System.Windows.Forms.Button
  Friend WithEvents ttEnglish As System.Windows.Forms.ToolTip
End Class
End Namespace
