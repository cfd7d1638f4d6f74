<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DispInfPCGUI
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DispInfPCGUI))
        Me.Lbl_Model = New System.Windows.Forms.Label()
        Me.Lbl_Serial = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_OS = New System.Windows.Forms.Label()
        Me.Lbl_Ref = New System.Windows.Forms.Label()
        Me.Lbl_Manufacturer = New System.Windows.Forms.Label()
        Me.Lbl_Archi = New System.Windows.Forms.Label()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Lbl_IP = New System.Windows.Forms.Label()
        Me.Lbl_Version = New System.Windows.Forms.Label()
        Me.Lbl_VCI_Mgr = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Lbl_Model
        '
        Me.Lbl_Model.AutoSize = True
        Me.Lbl_Model.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Model.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Model.Location = New System.Drawing.Point(2, 36)
        Me.Lbl_Model.Name = "Lbl_Model"
        Me.Lbl_Model.Size = New System.Drawing.Size(108, 24)
        Me.Lbl_Model.TabIndex = 0
        Me.Lbl_Model.Text = "Model :"
        Me.Lbl_Model.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Serial
        '
        Me.Lbl_Serial.AutoSize = True
        Me.Lbl_Serial.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Serial.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Serial.Location = New System.Drawing.Point(2, 90)
        Me.Lbl_Serial.Name = "Lbl_Serial"
        Me.Lbl_Serial.Size = New System.Drawing.Size(122, 24)
        Me.Lbl_Serial.TabIndex = 1
        Me.Lbl_Serial.Text = "Serial :"
        Me.Lbl_Serial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3000
        '
        'Lbl_OS
        '
        Me.Lbl_OS.AutoSize = True
        Me.Lbl_OS.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_OS.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_OS.Location = New System.Drawing.Point(2, 171)
        Me.Lbl_OS.Name = "Lbl_OS"
        Me.Lbl_OS.Size = New System.Drawing.Size(66, 24)
        Me.Lbl_OS.TabIndex = 3
        Me.Lbl_OS.Text = "OS :"
        Me.Lbl_OS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Ref
        '
        Me.Lbl_Ref.AutoSize = True
        Me.Lbl_Ref.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Ref.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Ref.Location = New System.Drawing.Point(2, 63)
        Me.Lbl_Ref.Name = "Lbl_Ref"
        Me.Lbl_Ref.Size = New System.Drawing.Size(80, 24)
        Me.Lbl_Ref.TabIndex = 4
        Me.Lbl_Ref.Text = "Ref :"
        Me.Lbl_Ref.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Manufacturer
        '
        Me.Lbl_Manufacturer.AutoSize = True
        Me.Lbl_Manufacturer.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Manufacturer.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Manufacturer.Location = New System.Drawing.Point(2, 9)
        Me.Lbl_Manufacturer.Name = "Lbl_Manufacturer"
        Me.Lbl_Manufacturer.Size = New System.Drawing.Size(108, 24)
        Me.Lbl_Manufacturer.TabIndex = 5
        Me.Lbl_Manufacturer.Text = "Brand :"
        Me.Lbl_Manufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Archi
        '
        Me.Lbl_Archi.AutoSize = True
        Me.Lbl_Archi.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Archi.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Archi.Location = New System.Drawing.Point(2, 198)
        Me.Lbl_Archi.Name = "Lbl_Archi"
        Me.Lbl_Archi.Size = New System.Drawing.Size(108, 24)
        Me.Lbl_Archi.TabIndex = 6
        Me.Lbl_Archi.Text = "Archi :"
        Me.Lbl_Archi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Name.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Name.Location = New System.Drawing.Point(2, 225)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(94, 24)
        Me.Lbl_Name.TabIndex = 7
        Me.Lbl_Name.Text = "Name :"
        Me.Lbl_Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_IP
        '
        Me.Lbl_IP.AutoSize = True
        Me.Lbl_IP.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_IP.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_IP.Location = New System.Drawing.Point(2, 252)
        Me.Lbl_IP.Name = "Lbl_IP"
        Me.Lbl_IP.Size = New System.Drawing.Size(192, 24)
        Me.Lbl_IP.TabIndex = 8
        Me.Lbl_IP.Text = "IP address  :"
        Me.Lbl_IP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_Version
        '
        Me.Lbl_Version.AutoSize = True
        Me.Lbl_Version.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Version.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_Version.Location = New System.Drawing.Point(2, 117)
        Me.Lbl_Version.Name = "Lbl_Version"
        Me.Lbl_Version.Size = New System.Drawing.Size(122, 24)
        Me.Lbl_Version.TabIndex = 10
        Me.Lbl_Version.Text = "CLIP  : "
        '
        'Lbl_VCI_Mgr
        '
        Me.Lbl_VCI_Mgr.AutoSize = True
        Me.Lbl_VCI_Mgr.Font = New System.Drawing.Font("Lucida Console", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_VCI_Mgr.ForeColor = System.Drawing.Color.Aquamarine
        Me.Lbl_VCI_Mgr.Location = New System.Drawing.Point(2, 144)
        Me.Lbl_VCI_Mgr.Name = "Lbl_VCI_Mgr"
        Me.Lbl_VCI_Mgr.Size = New System.Drawing.Size(206, 24)
        Me.Lbl_VCI_Mgr.TabIndex = 11
        Me.Lbl_VCI_Mgr.Text = "VCI Manager : "
        '
        'DispInfPCGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(195, 377)
        Me.Controls.Add(Me.Lbl_VCI_Mgr)
        Me.Controls.Add(Me.Lbl_Version)
        Me.Controls.Add(Me.Lbl_IP)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.Lbl_Archi)
        Me.Controls.Add(Me.Lbl_Manufacturer)
        Me.Controls.Add(Me.Lbl_Ref)
        Me.Controls.Add(Me.Lbl_OS)
        Me.Controls.Add(Me.Lbl_Serial)
        Me.Controls.Add(Me.Lbl_Model)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DispInfPCGUI"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Model As System.Windows.Forms.Label
    Friend WithEvents Lbl_Serial As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Lbl_OS As System.Windows.Forms.Label
    Friend WithEvents Lbl_Ref As System.Windows.Forms.Label
    Friend WithEvents Lbl_Manufacturer As System.Windows.Forms.Label
    Friend WithEvents Lbl_Archi As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name As Label
    Friend WithEvents Lbl_IP As Label
    Friend WithEvents Lbl_Version As Label
    Friend WithEvents Lbl_VCI_Mgr As Label
End Class
