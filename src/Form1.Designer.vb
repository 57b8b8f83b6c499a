<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.List_PDOData = New System.Windows.Forms.ListBox
        Me.Btn_SetPolling = New System.Windows.Forms.Button
        Me.Btn_SetEventTimer = New System.Windows.Forms.Button
        Me.Btn_AddNode = New System.Windows.Forms.Button
        Me.Btn_Remove = New System.Windows.Forms.Button
        Me.Btn_Initial = New System.Windows.Forms.Button
        Me.Btn_Shutdown = New System.Windows.Forms.Button
        Me.Combo_Node = New System.Windows.Forms.ComboBox
        Me.Combo_Baud = New System.Windows.Forms.ComboBox
        Me.Combo_Slot = New System.Windows.Forms.ComboBox
        Me.timer1 = New System.Windows.Forms.Timer
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'List_PDOData
        '
        Me.List_PDOData.Location = New System.Drawing.Point(16, 165)
        Me.List_PDOData.Name = "List_PDOData"
        Me.List_PDOData.Size = New System.Drawing.Size(323, 130)
        Me.List_PDOData.TabIndex = 110
        '
        'Btn_SetPolling
        '
        Me.Btn_SetPolling.Location = New System.Drawing.Point(217, 112)
        Me.Btn_SetPolling.Name = "Btn_SetPolling"
        Me.Btn_SetPolling.Size = New System.Drawing.Size(122, 42)
        Me.Btn_SetPolling.TabIndex = 105
        Me.Btn_SetPolling.Text = "Set Remote Polling" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   For All TxPDO"
        '
        'Btn_SetEventTimer
        '
        Me.Btn_SetEventTimer.Location = New System.Drawing.Point(16, 112)
        Me.Btn_SetEventTimer.Name = "Btn_SetEventTimer"
        Me.Btn_SetEventTimer.Size = New System.Drawing.Size(122, 42)
        Me.Btn_SetEventTimer.TabIndex = 104
        Me.Btn_SetEventTimer.Text = "Set Event Timer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " For All TxPDO"
        '
        'Btn_AddNode
        '
        Me.Btn_AddNode.Location = New System.Drawing.Point(233, 77)
        Me.Btn_AddNode.Name = "Btn_AddNode"
        Me.Btn_AddNode.Size = New System.Drawing.Size(106, 23)
        Me.Btn_AddNode.TabIndex = 106
        Me.Btn_AddNode.Text = "Add Node"
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(233, 77)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Remove.TabIndex = 108
        Me.Btn_Remove.Text = "Remove Node"
        '
        'Btn_Initial
        '
        Me.Btn_Initial.Location = New System.Drawing.Point(233, 48)
        Me.Btn_Initial.Name = "Btn_Initial"
        Me.Btn_Initial.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Initial.TabIndex = 107
        Me.Btn_Initial.Text = "Initial Master"
        '
        'Btn_Shutdown
        '
        Me.Btn_Shutdown.Location = New System.Drawing.Point(233, 48)
        Me.Btn_Shutdown.Name = "Btn_Shutdown"
        Me.Btn_Shutdown.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Shutdown.TabIndex = 109
        Me.Btn_Shutdown.Text = "Shutdown"
        '
        'Combo_Node
        '
        Me.Combo_Node.Items.Add("    1")
        Me.Combo_Node.Items.Add("    2")
        Me.Combo_Node.Items.Add("    3")
        Me.Combo_Node.Items.Add("    4")
        Me.Combo_Node.Items.Add("    5")
        Me.Combo_Node.Items.Add("    6")
        Me.Combo_Node.Items.Add("    7")
        Me.Combo_Node.Items.Add("    8")
        Me.Combo_Node.Items.Add("    9")
        Me.Combo_Node.Items.Add("  10")
        Me.Combo_Node.Items.Add("  11")
        Me.Combo_Node.Items.Add("  12")
        Me.Combo_Node.Items.Add("  13")
        Me.Combo_Node.Items.Add("  14")
        Me.Combo_Node.Items.Add("  15")
        Me.Combo_Node.Items.Add("  16")
        Me.Combo_Node.Items.Add("  17")
        Me.Combo_Node.Items.Add("  18")
        Me.Combo_Node.Items.Add("  19")
        Me.Combo_Node.Items.Add("  20")
        Me.Combo_Node.Items.Add("  21")
        Me.Combo_Node.Items.Add("  22")
        Me.Combo_Node.Items.Add("  23")
        Me.Combo_Node.Items.Add("  24")
        Me.Combo_Node.Items.Add("  25")
        Me.Combo_Node.Items.Add("  26")
        Me.Combo_Node.Items.Add("  27")
        Me.Combo_Node.Items.Add("  28")
        Me.Combo_Node.Items.Add("  29")
        Me.Combo_Node.Items.Add("  30")
        Me.Combo_Node.Items.Add("  31")
        Me.Combo_Node.Items.Add("  32")
        Me.Combo_Node.Items.Add("  33")
        Me.Combo_Node.Items.Add("  34")
        Me.Combo_Node.Items.Add("  35")
        Me.Combo_Node.Items.Add("  36")
        Me.Combo_Node.Items.Add("  37")
        Me.Combo_Node.Items.Add("  38")
        Me.Combo_Node.Items.Add("  39")
        Me.Combo_Node.Items.Add("  40")
        Me.Combo_Node.Items.Add("  41")
        Me.Combo_Node.Items.Add("  42")
        Me.Combo_Node.Items.Add("  43")
        Me.Combo_Node.Items.Add("  44")
        Me.Combo_Node.Items.Add("  45")
        Me.Combo_Node.Items.Add("  46")
        Me.Combo_Node.Items.Add("  47")
        Me.Combo_Node.Items.Add("  48")
        Me.Combo_Node.Items.Add("  49")
        Me.Combo_Node.Items.Add("  50")
        Me.Combo_Node.Items.Add("  51")
        Me.Combo_Node.Items.Add("  52")
        Me.Combo_Node.Items.Add("  53")
        Me.Combo_Node.Items.Add("  54")
        Me.Combo_Node.Items.Add("  55")
        Me.Combo_Node.Items.Add("  56")
        Me.Combo_Node.Items.Add("  57")
        Me.Combo_Node.Items.Add("  58")
        Me.Combo_Node.Items.Add("  59")
        Me.Combo_Node.Items.Add("  60")
        Me.Combo_Node.Items.Add("  61")
        Me.Combo_Node.Items.Add("  62")
        Me.Combo_Node.Items.Add("  63")
        Me.Combo_Node.Items.Add("  64")
        Me.Combo_Node.Items.Add("  65")
        Me.Combo_Node.Items.Add("  66")
        Me.Combo_Node.Items.Add("  67")
        Me.Combo_Node.Items.Add("  68")
        Me.Combo_Node.Items.Add("  69")
        Me.Combo_Node.Items.Add("  70")
        Me.Combo_Node.Items.Add("  71")
        Me.Combo_Node.Items.Add("  72")
        Me.Combo_Node.Items.Add("  73")
        Me.Combo_Node.Items.Add("  74")
        Me.Combo_Node.Items.Add("  75")
        Me.Combo_Node.Items.Add("  76")
        Me.Combo_Node.Items.Add("  77")
        Me.Combo_Node.Items.Add("  78")
        Me.Combo_Node.Items.Add("  79")
        Me.Combo_Node.Items.Add("  80")
        Me.Combo_Node.Items.Add("  81")
        Me.Combo_Node.Items.Add("  82")
        Me.Combo_Node.Items.Add("  83")
        Me.Combo_Node.Items.Add("  84")
        Me.Combo_Node.Items.Add("  85")
        Me.Combo_Node.Items.Add("  86")
        Me.Combo_Node.Items.Add("  87")
        Me.Combo_Node.Items.Add("  88")
        Me.Combo_Node.Items.Add("  89")
        Me.Combo_Node.Items.Add("  90")
        Me.Combo_Node.Items.Add("  91")
        Me.Combo_Node.Items.Add("  92")
        Me.Combo_Node.Items.Add("  93")
        Me.Combo_Node.Items.Add("  94")
        Me.Combo_Node.Items.Add("  95")
        Me.Combo_Node.Items.Add("  96")
        Me.Combo_Node.Items.Add("  97")
        Me.Combo_Node.Items.Add("  98")
        Me.Combo_Node.Items.Add("  99")
        Me.Combo_Node.Items.Add("100")
        Me.Combo_Node.Items.Add("101")
        Me.Combo_Node.Items.Add("102")
        Me.Combo_Node.Items.Add("103")
        Me.Combo_Node.Items.Add("104")
        Me.Combo_Node.Items.Add("105")
        Me.Combo_Node.Items.Add("106")
        Me.Combo_Node.Items.Add("107")
        Me.Combo_Node.Items.Add("108")
        Me.Combo_Node.Items.Add("109")
        Me.Combo_Node.Items.Add("110")
        Me.Combo_Node.Items.Add("111")
        Me.Combo_Node.Items.Add("112")
        Me.Combo_Node.Items.Add("113")
        Me.Combo_Node.Items.Add("114")
        Me.Combo_Node.Items.Add("115")
        Me.Combo_Node.Items.Add("116")
        Me.Combo_Node.Items.Add("117")
        Me.Combo_Node.Items.Add("118")
        Me.Combo_Node.Items.Add("119")
        Me.Combo_Node.Items.Add("120")
        Me.Combo_Node.Items.Add("121")
        Me.Combo_Node.Items.Add("122")
        Me.Combo_Node.Items.Add("123")
        Me.Combo_Node.Items.Add("124")
        Me.Combo_Node.Items.Add("125")
        Me.Combo_Node.Items.Add("126")
        Me.Combo_Node.Items.Add("127")
        Me.Combo_Node.Location = New System.Drawing.Point(90, 77)
        Me.Combo_Node.Name = "Combo_Node"
        Me.Combo_Node.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Node.TabIndex = 101
        '
        'Combo_Baud
        '
        Me.Combo_Baud.Items.Add("    10 kbps")
        Me.Combo_Baud.Items.Add("    20 kbps")
        Me.Combo_Baud.Items.Add("    50 kbps")
        Me.Combo_Baud.Items.Add("  125 kbps")
        Me.Combo_Baud.Items.Add("  250 kbps")
        Me.Combo_Baud.Items.Add("  500 kbps")
        Me.Combo_Baud.Items.Add("  800 kbps")
        Me.Combo_Baud.Items.Add("1000 kbps")
        Me.Combo_Baud.Location = New System.Drawing.Point(90, 48)
        Me.Combo_Baud.Name = "Combo_Baud"
        Me.Combo_Baud.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Baud.TabIndex = 102
        '
        'Combo_Slot
        '
        Me.Combo_Slot.Items.Add("0")
        Me.Combo_Slot.Items.Add("1")
        Me.Combo_Slot.Items.Add("2")
        Me.Combo_Slot.Items.Add("3")
        Me.Combo_Slot.Items.Add("4")
        Me.Combo_Slot.Items.Add("5")
        Me.Combo_Slot.Items.Add("6")
        Me.Combo_Slot.Items.Add("7")
        Me.Combo_Slot.Location = New System.Drawing.Point(90, 19)
        Me.Combo_Slot.Name = "Combo_Slot"
        Me.Combo_Slot.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Slot.TabIndex = 103
        '
        'timer1
        '
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(25, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.Text = "Node ID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(25, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 19)
        Me.Label1.Text = "Slot No."
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(170, 127)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(24, 19)
        Me.label4.Text = "Or"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(25, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.Text = "Baud Rate"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(354, 315)
        Me.Controls.Add(Me.List_PDOData)
        Me.Controls.Add(Me.Btn_SetPolling)
        Me.Controls.Add(Me.Btn_SetEventTimer)
        Me.Controls.Add(Me.Btn_AddNode)
        Me.Controls.Add(Me.Btn_Remove)
        Me.Controls.Add(Me.Btn_Initial)
        Me.Controls.Add(Me.Btn_Shutdown)
        Me.Controls.Add(Me.Combo_Node)
        Me.Controls.Add(Me.Combo_Baud)
        Me.Controls.Add(Me.Combo_Slot)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.Label2)
        Me.Name = "Form1"
        Me.Text = "PDO_MultiData"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents List_PDOData As System.Windows.Forms.ListBox
    Friend WithEvents Btn_SetPolling As System.Windows.Forms.Button
    Friend WithEvents Btn_SetEventTimer As System.Windows.Forms.Button
    Friend WithEvents Btn_AddNode As System.Windows.Forms.Button
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents Btn_Initial As System.Windows.Forms.Button
    Friend WithEvents Btn_Shutdown As System.Windows.Forms.Button
    Friend WithEvents Combo_Node As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Baud As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Slot As System.Windows.Forms.ComboBox
    Private WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
