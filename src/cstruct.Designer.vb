<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cstruct
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Pcurrtrans = New fenviza.pcurrtrans()
        Me.CstructureBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CstructureDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.comm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.save = New System.Windows.Forms.Button()
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CstructureBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CstructureDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pcurrtrans
        '
        Me.Pcurrtrans.DataSetName = "pcurrtrans"
        Me.Pcurrtrans.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CstructureBindingSource
        '
        Me.CstructureBindingSource.DataMember = "cstructure"
        Me.CstructureBindingSource.DataSource = Me.Pcurrtrans
        '
        'CstructureDataGridView
        '
        Me.CstructureDataGridView.AutoGenerateColumns = False
        Me.CstructureDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CstructureDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.comm})
        Me.CstructureDataGridView.DataSource = Me.CstructureBindingSource
        Me.CstructureDataGridView.Location = New System.Drawing.Point(12, 12)
        Me.CstructureDataGridView.Name = "CstructureDataGridView"
        Me.CstructureDataGridView.Size = New System.Drawing.Size(345, 243)
        Me.CstructureDataGridView.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "cfrom"
        Me.DataGridViewTextBoxColumn1.HeaderText = "From"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "cto"
        Me.DataGridViewTextBoxColumn2.HeaderText = "To"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'comm
        '
        Me.comm.DataPropertyName = "com"
        Me.comm.HeaderText = "commision"
        Me.comm.Name = "comm"
        '
        'save
        '
        Me.save.Location = New System.Drawing.Point(109, 260)
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(119, 26)
        Me.save.TabIndex = 2
        Me.save.Text = "Save changes"
        Me.save.UseVisualStyleBackColor = True
        '
        'cstruct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 298)
        Me.Controls.Add(Me.save)
        Me.Controls.Add(Me.CstructureDataGridView)
        Me.Name = "cstruct"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update commision structure"
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CstructureBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CstructureDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Pcurrtrans As fenviza.pcurrtrans
    Friend WithEvents CstructureBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CstructureDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents save As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents comm As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
