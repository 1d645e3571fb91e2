<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class swffSettingsCounter
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(swffSettingsCounter))
        Me.ucSettingsCounter = New torneLix.RD.Tools.SmartCounter.ucSettingsCounter()
        Me.SuspendLayout()
        '
        'ucSettingsCounter
        '
        Me.ucSettingsCounter.blImportMode = False
        Me.ucSettingsCounter.CounterSelect = Nothing
        Me.ucSettingsCounter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucSettingsCounter.Location = New System.Drawing.Point(0, 0)
        Me.ucSettingsCounter.Name = "ucSettingsCounter"
        Me.ucSettingsCounter.Padding = New System.Windows.Forms.Padding(12)
        Me.ucSettingsCounter.Size = New System.Drawing.Size(803, 614)
        Me.ucSettingsCounter.TabIndex = 0
        '
        'swffSettingsCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(803, 614)
        Me.Controls.Add(Me.ucSettingsCounter)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(647, 584)
        Me.Name = "swffSettingsCounter"
        Me.Text = "swffSettingsCounter"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ucSettingsCounter As ucSettingsCounter
End Class
