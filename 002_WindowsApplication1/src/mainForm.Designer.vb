<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mainForm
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainForm))
        Me.tmrData = New System.Windows.Forms.Timer(Me.components)
        Me.btnImp = New System.Windows.Forms.Button()
        Me.tmrConState = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrReconnect = New System.Windows.Forms.Timer(Me.components)
        Me.tmrProcedure = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpTemp = New System.Windows.Forms.GroupBox()
        Me.lblTemp2 = New System.Windows.Forms.Label()
        Me.lblTemp1 = New System.Windows.Forms.Label()
        Me.lblT2 = New System.Windows.Forms.Label()
        Me.lblT1 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.opMode = New System.Windows.Forms.GroupBox()
        Me.chkOpExecute = New System.Windows.Forms.CheckBox()
        Me.lblSensorState = New System.Windows.Forms.Label()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.lblModeState = New System.Windows.Forms.Label()
        Me.lblMod = New System.Windows.Forms.Label()
        Me.btnNorm = New System.Windows.Forms.Button()
        Me.btnSafe = New System.Windows.Forms.Button()
        Me.lblAlert = New System.Windows.Forms.Label()
        Me.tmrAlarm = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTemp.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.opMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrData
        '
        Me.tmrData.Interval = 50
        '
        'btnImp
        '
        Me.btnImp.Location = New System.Drawing.Point(491, 9)
        Me.btnImp.Name = "btnImp"
        Me.btnImp.Size = New System.Drawing.Size(84, 29)
        Me.btnImp.TabIndex = 2
        Me.btnImp.Text = "Impostazioni"
        Me.btnImp.UseVisualStyleBackColor = True
        '
        'tmrConState
        '
        Me.tmrConState.Interval = 2000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(581, 9)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(84, 29)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Esci"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.btnDisconnect)
        Me.GroupBox1.Controls.Add(Me.btnConnect)
        Me.GroupBox1.Controls.Add(Me.txtStatus)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(366, 359)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 97)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connessione"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(28, 38)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 53)
        Me.PictureBox2.TabIndex = 13
        Me.PictureBox2.TabStop = False
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Location = New System.Drawing.Point(200, 55)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(93, 24)
        Me.btnDisconnect.TabIndex = 12
        Me.btnDisconnect.Text = "Disconnetti"
        Me.btnDisconnect.UseVisualStyleBackColor = True
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(101, 55)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(93, 24)
        Me.btnConnect.TabIndex = 11
        Me.btnConnect.Text = "Connetti"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(110, 19)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(176, 20)
        Me.txtStatus.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Stato connessione:"
        '
        'tmrProcedure
        '
        Me.tmrProcedure.Interval = 500
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(366, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(299, 270)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'grpTemp
        '
        Me.grpTemp.Controls.Add(Me.lblTemp2)
        Me.grpTemp.Controls.Add(Me.lblTemp1)
        Me.grpTemp.Controls.Add(Me.lblT2)
        Me.grpTemp.Controls.Add(Me.lblT1)
        Me.grpTemp.Controls.Add(Me.PictureBox3)
        Me.grpTemp.Location = New System.Drawing.Point(12, 70)
        Me.grpTemp.Name = "grpTemp"
        Me.grpTemp.Size = New System.Drawing.Size(326, 157)
        Me.grpTemp.TabIndex = 12
        Me.grpTemp.TabStop = False
        Me.grpTemp.Text = "Temperature"
        '
        'lblTemp2
        '
        Me.lblTemp2.AutoSize = True
        Me.lblTemp2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemp2.Location = New System.Drawing.Point(234, 81)
        Me.lblTemp2.Name = "lblTemp2"
        Me.lblTemp2.Size = New System.Drawing.Size(74, 18)
        Me.lblTemp2.TabIndex = 4
        Me.lblTemp2.Text = "NO DATA"
        '
        'lblTemp1
        '
        Me.lblTemp1.AutoSize = True
        Me.lblTemp1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemp1.Location = New System.Drawing.Point(234, 52)
        Me.lblTemp1.Name = "lblTemp1"
        Me.lblTemp1.Size = New System.Drawing.Size(74, 18)
        Me.lblTemp1.TabIndex = 3
        Me.lblTemp1.Text = "NO DATA"
        '
        'lblT2
        '
        Me.lblT2.AutoSize = True
        Me.lblT2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblT2.Location = New System.Drawing.Point(161, 81)
        Me.lblT2.Name = "lblT2"
        Me.lblT2.Size = New System.Drawing.Size(68, 18)
        Me.lblT2.TabIndex = 2
        Me.lblT2.Text = "Temp. 2:"
        '
        'lblT1
        '
        Me.lblT1.AutoSize = True
        Me.lblT1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblT1.Location = New System.Drawing.Point(161, 52)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(68, 18)
        Me.lblT1.TabIndex = 1
        Me.lblT1.Text = "Temp. 1:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(6, 19)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(149, 124)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(319, 58)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "BELDERO APPLICATION" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "              EXAMPLE"
        '
        'opMode
        '
        Me.opMode.Controls.Add(Me.chkOpExecute)
        Me.opMode.Controls.Add(Me.lblSensorState)
        Me.opMode.Controls.Add(Me.lblStat)
        Me.opMode.Controls.Add(Me.lblModeState)
        Me.opMode.Controls.Add(Me.lblMod)
        Me.opMode.Controls.Add(Me.btnNorm)
        Me.opMode.Controls.Add(Me.btnSafe)
        Me.opMode.Location = New System.Drawing.Point(12, 233)
        Me.opMode.Name = "opMode"
        Me.opMode.Size = New System.Drawing.Size(326, 125)
        Me.opMode.TabIndex = 14
        Me.opMode.TabStop = False
        Me.opMode.Text = "Modalità operativa sensore movimento"
        '
        'chkOpExecute
        '
        Me.chkOpExecute.AutoSize = True
        Me.chkOpExecute.Location = New System.Drawing.Point(6, 80)
        Me.chkOpExecute.Name = "chkOpExecute"
        Me.chkOpExecute.Size = New System.Drawing.Size(161, 17)
        Me.chkOpExecute.TabIndex = 8
        Me.chkOpExecute.Text = "Attiva esecuzione operazioni"
        Me.chkOpExecute.UseVisualStyleBackColor = True
        '
        'lblSensorState
        '
        Me.lblSensorState.AutoSize = True
        Me.lblSensorState.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSensorState.Location = New System.Drawing.Point(304, 52)
        Me.lblSensorState.Name = "lblSensorState"
        Me.lblSensorState.Size = New System.Drawing.Size(13, 18)
        Me.lblSensorState.TabIndex = 7
        Me.lblSensorState.Text = "-"
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStat.Location = New System.Drawing.Point(161, 52)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(141, 18)
        Me.lblStat.TabIndex = 6
        Me.lblStat.Text = "STATO SENSORE:"
        '
        'lblModeState
        '
        Me.lblModeState.AutoSize = True
        Me.lblModeState.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModeState.Location = New System.Drawing.Point(222, 25)
        Me.lblModeState.Name = "lblModeState"
        Me.lblModeState.Size = New System.Drawing.Size(86, 18)
        Me.lblModeState.TabIndex = 5
        Me.lblModeState.Text = "Protezione"
        '
        'lblMod
        '
        Me.lblMod.AutoSize = True
        Me.lblMod.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMod.Location = New System.Drawing.Point(161, 25)
        Me.lblMod.Name = "lblMod"
        Me.lblMod.Size = New System.Drawing.Size(58, 18)
        Me.lblMod.TabIndex = 4
        Me.lblMod.Text = "MODE:"
        '
        'btnNorm
        '
        Me.btnNorm.BackColor = System.Drawing.Color.Lime
        Me.btnNorm.Location = New System.Drawing.Point(6, 49)
        Me.btnNorm.Name = "btnNorm"
        Me.btnNorm.Size = New System.Drawing.Size(132, 24)
        Me.btnNorm.TabIndex = 1
        Me.btnNorm.Text = "Normale"
        Me.btnNorm.UseVisualStyleBackColor = False
        '
        'btnSafe
        '
        Me.btnSafe.BackColor = System.Drawing.Color.Yellow
        Me.btnSafe.Location = New System.Drawing.Point(6, 19)
        Me.btnSafe.Name = "btnSafe"
        Me.btnSafe.Size = New System.Drawing.Size(132, 24)
        Me.btnSafe.TabIndex = 0
        Me.btnSafe.Text = "Protezione"
        Me.btnSafe.UseVisualStyleBackColor = False
        '
        'lblAlert
        '
        Me.lblAlert.AutoSize = True
        Me.lblAlert.Enabled = False
        Me.lblAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlert.ForeColor = System.Drawing.Color.Red
        Me.lblAlert.Location = New System.Drawing.Point(5, 377)
        Me.lblAlert.Name = "lblAlert"
        Me.lblAlert.Size = New System.Drawing.Size(339, 73)
        Me.lblAlert.TabIndex = 15
        Me.lblAlert.Text = "ALLARME"
        '
        'tmrAlarm
        '
        Me.tmrAlarm.Interval = 1000
        '
        'mainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 469)
        Me.Controls.Add(Me.lblAlert)
        Me.Controls.Add(Me.opMode)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpTemp)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnImp)
        Me.Name = "mainForm"
        Me.Text = "DomoExample - Esempio applicazione domotica by Jalvizo Dorterio"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTemp.ResumeLayout(False)
        Me.grpTemp.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.opMode.ResumeLayout(False)
        Me.opMode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tmrData As System.Windows.Forms.Timer
    Friend WithEvents btnImp As System.Windows.Forms.Button
    Friend WithEvents tmrConState As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDisconnect As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrReconnect As System.Windows.Forms.Timer
    Friend WithEvents tmrProcedure As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents grpTemp As System.Windows.Forms.GroupBox
    Friend WithEvents lblTemp2 As System.Windows.Forms.Label
    Friend WithEvents lblTemp1 As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents opMode As System.Windows.Forms.GroupBox
    Friend WithEvents lblSensorState As System.Windows.Forms.Label
    Friend WithEvents lblStat As System.Windows.Forms.Label
    Friend WithEvents lblModeState As System.Windows.Forms.Label
    Friend WithEvents lblMod As System.Windows.Forms.Label
    Friend WithEvents btnNorm As System.Windows.Forms.Button
    Friend WithEvents btnSafe As System.Windows.Forms.Button
    Friend WithEvents chkOpExecute As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlert As System.Windows.Forms.Label
    Friend WithEvents tmrAlarm As System.Windows.Forms.Timer

End Class
