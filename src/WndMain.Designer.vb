<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WndMain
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
        Me.BrwSolicitud = New System.Windows.Forms.DataGridView()
        Me.userPersonalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.personalId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.personalName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.secondLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.apmaterno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dateBirth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.rfc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.curp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.affiliation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telephone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maritalStatusName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JobTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.btnImportar = New System.Windows.Forms.Button()
        Me.btnExtaerSolicitudes = New System.Windows.Forms.Button()
        Me.oGroup = New System.Windows.Forms.GroupBox()
        Me.btnConsultarSolicitud = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.keyWeb = New System.Windows.Forms.Label()
        Me.txtPublicationKey = New System.Windows.Forms.Label()
        CType(Me.BrwSolicitud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.oGroup.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BrwSolicitud
        '
        Me.BrwSolicitud.AllowUserToAddRows = False
        Me.BrwSolicitud.AllowUserToDeleteRows = False
        Me.BrwSolicitud.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BrwSolicitud.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.userPersonalId, Me.personalId, Me.personalName, Me.secondLastName, Me.apmaterno, Me.dateBirth, Me.rfc, Me.curp, Me.affiliation, Me.email, Me.telephone, Me.maritalStatusName, Me.JobTitle})
        Me.BrwSolicitud.Location = New System.Drawing.Point(22, 23)
        Me.BrwSolicitud.Margin = New System.Windows.Forms.Padding(4)
        Me.BrwSolicitud.Name = "BrwSolicitud"
        Me.BrwSolicitud.ReadOnly = True
        Me.BrwSolicitud.RowTemplate.Height = 24
        Me.BrwSolicitud.Size = New System.Drawing.Size(823, 399)
        Me.BrwSolicitud.TabIndex = 0
        '
        'userPersonalId
        '
        Me.userPersonalId.HeaderText = "userPersonalId"
        Me.userPersonalId.Name = "userPersonalId"
        Me.userPersonalId.ReadOnly = True
        Me.userPersonalId.Visible = False
        '
        'personalId
        '
        Me.personalId.HeaderText = "personalId"
        Me.personalId.Name = "personalId"
        Me.personalId.ReadOnly = True
        Me.personalId.Visible = False
        '
        'personalName
        '
        Me.personalName.HeaderText = "Nombre"
        Me.personalName.Name = "personalName"
        Me.personalName.ReadOnly = True
        '
        'secondLastName
        '
        Me.secondLastName.HeaderText = "Apellido paterno"
        Me.secondLastName.Name = "secondLastName"
        Me.secondLastName.ReadOnly = True
        '
        'apmaterno
        '
        Me.apmaterno.HeaderText = "Apellido materno"
        Me.apmaterno.Name = "apmaterno"
        Me.apmaterno.ReadOnly = True
        '
        'dateBirth
        '
        Me.dateBirth.HeaderText = "Fch. Nac."
        Me.dateBirth.Name = "dateBirth"
        Me.dateBirth.ReadOnly = True
        '
        'rfc
        '
        Me.rfc.HeaderText = "R. F. C."
        Me.rfc.Name = "rfc"
        Me.rfc.ReadOnly = True
        '
        'curp
        '
        Me.curp.HeaderText = "C. U. R. P."
        Me.curp.Name = "curp"
        Me.curp.ReadOnly = True
        '
        'affiliation
        '
        Me.affiliation.HeaderText = "No. afiliación"
        Me.affiliation.Name = "affiliation"
        Me.affiliation.ReadOnly = True
        '
        'email
        '
        Me.email.HeaderText = "Correo electronico"
        Me.email.Name = "email"
        Me.email.ReadOnly = True
        '
        'telephone
        '
        Me.telephone.HeaderText = "Teléfono"
        Me.telephone.Name = "telephone"
        Me.telephone.ReadOnly = True
        '
        'maritalStatusName
        '
        Me.maritalStatusName.HeaderText = "Estado civil"
        Me.maritalStatusName.Name = "maritalStatusName"
        Me.maritalStatusName.ReadOnly = True
        '
        'JobTitle
        '
        Me.JobTitle.HeaderText = "Puesto deseado"
        Me.JobTitle.Name = "JobTitle"
        Me.JobTitle.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(1001, 430)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(73, 33)
        Me.Panel1.TabIndex = 1
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(853, 356)
        Me.btnSalir.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(205, 52)
        Me.btnSalir.TabIndex = 2
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.Location = New System.Drawing.Point(853, 284)
        Me.btnEliminar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(205, 52)
        Me.btnEliminar.TabIndex = 3
        Me.btnEliminar.Text = "Eliminar"
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'btnImportar
        '
        Me.btnImportar.Enabled = False
        Me.btnImportar.Location = New System.Drawing.Point(853, 210)
        Me.btnImportar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(205, 52)
        Me.btnImportar.TabIndex = 4
        Me.btnImportar.Text = "Importar solicitudes seleccionadas"
        Me.btnImportar.UseVisualStyleBackColor = True
        '
        'btnExtaerSolicitudes
        '
        Me.btnExtaerSolicitudes.Location = New System.Drawing.Point(853, 60)
        Me.btnExtaerSolicitudes.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExtaerSolicitudes.Name = "btnExtaerSolicitudes"
        Me.btnExtaerSolicitudes.Size = New System.Drawing.Size(205, 52)
        Me.btnExtaerSolicitudes.TabIndex = 5
        Me.btnExtaerSolicitudes.Text = "Extaer solicitudes de laWEB"
        Me.btnExtaerSolicitudes.UseVisualStyleBackColor = True
        '
        'oGroup
        '
        Me.oGroup.Controls.Add(Me.btnExtaerSolicitudes)
        Me.oGroup.Controls.Add(Me.BrwSolicitud)
        Me.oGroup.Controls.Add(Me.btnConsultarSolicitud)
        Me.oGroup.Controls.Add(Me.btnEliminar)
        Me.oGroup.Controls.Add(Me.btnImportar)
        Me.oGroup.Controls.Add(Me.btnSalir)
        Me.oGroup.Location = New System.Drawing.Point(16, 63)
        Me.oGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.oGroup.Name = "oGroup"
        Me.oGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.oGroup.Size = New System.Drawing.Size(1069, 444)
        Me.oGroup.TabIndex = 6
        Me.oGroup.TabStop = False
        Me.oGroup.Text = "Listado de solicitudes"
        '
        'btnConsultarSolicitud
        '
        Me.btnConsultarSolicitud.Enabled = False
        Me.btnConsultarSolicitud.Location = New System.Drawing.Point(853, 134)
        Me.btnConsultarSolicitud.Margin = New System.Windows.Forms.Padding(4)
        Me.btnConsultarSolicitud.Name = "btnConsultarSolicitud"
        Me.btnConsultarSolicitud.Size = New System.Drawing.Size(205, 52)
        Me.btnConsultarSolicitud.TabIndex = 0
        Me.btnConsultarSolicitud.Text = "Consultar solicitud"
        Me.btnConsultarSolicitud.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.keyWeb)
        Me.GroupBox1.Controls.Add(Me.txtPublicationKey)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 10)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(1063, 46)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'keyWeb
        '
        Me.keyWeb.AutoSize = True
        Me.keyWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.keyWeb.Location = New System.Drawing.Point(593, 12)
        Me.keyWeb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.keyWeb.Name = "keyWeb"
        Me.keyWeb.Size = New System.Drawing.Size(53, 29)
        Me.keyWeb.TabIndex = 1
        Me.keyWeb.Text = "key"
        '
        'txtPublicationKey
        '
        Me.txtPublicationKey.AutoSize = True
        Me.txtPublicationKey.Location = New System.Drawing.Point(283, 22)
        Me.txtPublicationKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtPublicationKey.Name = "txtPublicationKey"
        Me.txtPublicationKey.Size = New System.Drawing.Size(298, 17)
        Me.txtPublicationKey.TabIndex = 0
        Me.txtPublicationKey.Text = "Su clave de publicacion para VELVALOR-BOLSA es:"
        '
        'WndMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1091, 516)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.oGroup)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "WndMain"
        Me.Text = "Solicitudes registradas en la VELVALOR-WEB"
        CType(Me.BrwSolicitud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.oGroup.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BrwSolicitud As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents btnExtaerSolicitudes As System.Windows.Forms.Button
    Friend WithEvents oGroup As System.Windows.Forms.GroupBox
    Friend WithEvents btnConsultarSolicitud As System.Windows.Forms.Button
    Friend WithEvents userPersonalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents personalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents personalName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents secondLastName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents apmaterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dateBirth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rfc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents curp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents affiliation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents telephone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maritalStatusName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPublicationKey As System.Windows.Forms.Label
    Friend WithEvents keyWeb As System.Windows.Forms.Label
    Friend WithEvents JobTitle As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
