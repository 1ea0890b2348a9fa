Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class impForm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla tramite l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(impForm))
        Me.grpConImp = New System.Windows.Forms.GroupBox()
        Me.chkAutoReconnect = New System.Windows.Forms.CheckBox()
        Me.lbls = New System.Windows.Forms.Label()
        Me.chkAutoConn = New System.Windows.Forms.CheckBox()
        Me.nupRicTimeout = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nupTcpPortImp = New System.Windows.Forms.NumericUpDown()
        Me.txtIpImp = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSaveInp = New System.Windows.Forms.Button()
        Me.btnCancImp = New System.Windows.Forms.Button()
        Me.grpConImp.SuspendLayout()
        CType(Me.nupRicTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupTcpPortImp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpConImp
        '
        Me.grpConImp.Controls.Add(Me.chkAutoReconnect)
        Me.grpConImp.Controls.Add(Me.lbls)
        Me.grpConImp.Controls.Add(Me.chkAutoConn)
        Me.grpConImp.Controls.Add(Me.nupRicTimeout)
        Me.grpConImp.Controls.Add(Me.Label3)
        Me.grpConImp.Controls.Add(Me.Label2)
        Me.grpConImp.Controls.Add(Me.nupTcpPortImp)
        Me.grpConImp.Controls.Add(Me.txtIpImp)
        Me.grpConImp.Controls.Add(Me.Label1)
        Me.grpConImp.Location = New System.Drawing.Point(12, 12)
        Me.grpConImp.Name = "grpConImp"
        Me.grpConImp.Size = New System.Drawing.Size(212, 177)
        Me.grpConImp.TabIndex = 0
        Me.grpConImp.TabStop = False
        Me.grpConImp.Text = "Connessione server MassaBus"
        '
        'chkAutoReconnect
        '
        Me.chkAutoReconnect.AutoSize = True
        Me.chkAutoReconnect.Checked = My.MySettings.Default.AutoReconnect
        Me.chkAutoReconnect.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AutoReconnect", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoReconnect.Location = New System.Drawing.Point(15, 106)
        Me.chkAutoReconnect.Name = "chkAutoReconnect"
        Me.chkAutoReconnect.Size = New System.Drawing.Size(118, 17)
        Me.chkAutoReconnect.TabIndex = 7
        Me.chkAutoReconnect.Text = "Tenta riconnessioni"
        Me.chkAutoReconnect.UseVisualStyleBackColor = True
        '
        'lbls
        '
        Me.lbls.AutoSize = True
        Me.lbls.Location = New System.Drawing.Point(184, 141)
        Me.lbls.Name = "lbls"
        Me.lbls.Size = New System.Drawing.Size(12, 13)
        Me.lbls.TabIndex = 6
        Me.lbls.Text = "s"
        '
        'chkAutoConn
        '
        Me.chkAutoConn.AutoSize = True
        Me.chkAutoConn.Checked = My.MySettings.Default.Autoconnect
        Me.chkAutoConn.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Autoconnect", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoConn.Location = New System.Drawing.Point(15, 83)
        Me.chkAutoConn.Name = "chkAutoConn"
        Me.chkAutoConn.Size = New System.Drawing.Size(106, 17)
        Me.chkAutoConn.TabIndex = 4
        Me.chkAutoConn.Text = "Connetti all'avvio"
        Me.chkAutoConn.UseVisualStyleBackColor = True
        '
        'nupRicTimeout
        '
        Me.nupRicTimeout.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "Timeout_ReConn", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.nupRicTimeout.Location = New System.Drawing.Point(127, 139)
        Me.nupRicTimeout.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nupRicTimeout.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nupRicTimeout.Name = "nupRicTimeout"
        Me.nupRicTimeout.Size = New System.Drawing.Size(51, 20)
        Me.nupRicTimeout.TabIndex = 5
        Me.nupRicTimeout.Value = My.MySettings.Default.Timeout_ReConn
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Timeout riconnessione:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Porta TCP:"
        '
        'nupTcpPortImp
        '
        Me.nupTcpPortImp.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "TCP_Port", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.nupTcpPortImp.Location = New System.Drawing.Point(79, 51)
        Me.nupTcpPortImp.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nupTcpPortImp.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.nupTcpPortImp.Name = "nupTcpPortImp"
        Me.nupTcpPortImp.Size = New System.Drawing.Size(116, 20)
        Me.nupTcpPortImp.TabIndex = 2
        Me.nupTcpPortImp.Value = My.MySettings.Default.TCP_Port
        '
        'txtIpImp
        '
        Me.txtIpImp.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "IP_srv_address", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtIpImp.Location = New System.Drawing.Point(79, 25)
        Me.txtIpImp.Name = "txtIpImp"
        Me.txtIpImp.Size = New System.Drawing.Size(116, 20)
        Me.txtIpImp.TabIndex = 1
        Me.txtIpImp.Text = My.MySettings.Default.IP_srv_address
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Indirizzo IP:"
        '
        'btnSaveInp
        '
        Me.btnSaveInp.Location = New System.Drawing.Point(16, 195)
        Me.btnSaveInp.Name = "btnSaveInp"
        Me.btnSaveInp.Size = New System.Drawing.Size(101, 29)
        Me.btnSaveInp.TabIndex = 1
        Me.btnSaveInp.Text = "Salva"
        Me.btnSaveInp.UseVisualStyleBackColor = True
        '
        'btnCancImp
        '
        Me.btnCancImp.Location = New System.Drawing.Point(123, 195)
        Me.btnCancImp.Name = "btnCancImp"
        Me.btnCancImp.Size = New System.Drawing.Size(101, 29)
        Me.btnCancImp.TabIndex = 2
        Me.btnCancImp.Text = "Annulla"
        Me.btnCancImp.UseVisualStyleBackColor = True
        '
        'impForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(239, 236)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancImp)
        Me.Controls.Add(Me.btnSaveInp)
        Me.Controls.Add(Me.grpConImp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "impForm"
        Me.Text = "Impostazioni"
        Me.grpConImp.ResumeLayout(False)
        Me.grpConImp.PerformLayout()
        CType(Me.nupRicTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupTcpPortImp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpConImp As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoConn As System.Windows.Forms.CheckBox
    Friend WithEvents nupRicTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nupTcpPortImp As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtIpImp As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSaveInp As System.Windows.Forms.Button
    Friend WithEvents btnCancImp As System.Windows.Forms.Button
    Friend WithEvents chkAutoReconnect As System.Windows.Forms.CheckBox
    Friend WithEvents lbls As System.Windows.Forms.Label
End Class
