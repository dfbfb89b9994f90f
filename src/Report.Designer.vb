<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Report))
        Me.Preview = New FastReport.Preview.PreviewControl()
        Me.Ejemplo = New FastReport.Report()
        CType(Me.Ejemplo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Preview
        '
        Me.Preview.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Preview.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Preview.Location = New System.Drawing.Point(35, 27)
        Me.Preview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(769, 298)
        Me.Preview.TabIndex = 0
        Me.Preview.UIStyle = FastReport.Utils.UIStyle.Office2007Black
        '
        'Ejemplo
        '
        Me.Ejemplo.ReportResourceString = resources.GetString("Ejemplo.ReportResourceString")
        '
        'Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(855, 356)
        Me.Controls.Add(Me.Preview)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "Report"
        Me.Text = "Form2"
        CType(Me.Ejemplo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Preview As FastReport.Preview.PreviewControl
    Friend WithEvents Ejemplo As FastReport.Report
End Class
