<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListFileRecords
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
        Me.grdFileFields = New System.Windows.Forms.DataGridView()
        Me.cboDesignVia = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.grdFileFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFileFields
        '
        Me.grdFileFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFileFields.Location = New System.Drawing.Point(16, 25)
        Me.grdFileFields.Name = "grdFileFields"
        Me.grdFileFields.Size = New System.Drawing.Size(134, 338)
        Me.grdFileFields.TabIndex = 0
        '
        'cboDesignVia
        '
        Me.cboDesignVia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDesignVia.FormattingEnabled = True
        Me.cboDesignVia.Items.AddRange(New Object() {"Column Header Name <>", "Excel Column Name i.e. A,B,C"})
        Me.cboDesignVia.Location = New System.Drawing.Point(156, 65)
        Me.cboDesignVia.Name = "cboDesignVia"
        Me.cboDesignVia.Size = New System.Drawing.Size(79, 21)
        Me.cboDesignVia.TabIndex = 1
        Me.cboDesignVia.Tag = "cboDesignVia"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(156, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Define via:"
        '
        'frmListFileRecords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 377)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboDesignVia)
        Me.Controls.Add(Me.grdFileFields)
        Me.Name = "frmListFileRecords"
        Me.Text = "frmListFileRecords"
        CType(Me.grdFileFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdFileFields As DataGridView
    Friend WithEvents cboDesignVia As ComboBox
    Friend WithEvents Label1 As Label
End Class
