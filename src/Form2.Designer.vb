<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.components = New System.ComponentModel.Container
        Dim cBlendItems1 As ProgBar.cBlendItems = New ProgBar.cBlendItems
        Dim cFocalPoints1 As ProgBar.cFocalPoints = New ProgBar.cFocalPoints
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.btnOK = New System.Windows.Forms.Button
        Me.Pbar3 = New ProgBar.ProgBarPlus
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.btnOK.Location = New System.Drawing.Point(12, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 27)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "READ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Pbar3
        '
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.White}
        cBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.Pbar3.BarColorBlend = cBlendItems1
        Me.Pbar3.BarColorSolid = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Pbar3.BarColorSolidB = System.Drawing.Color.White
        Me.Pbar3.BarLength = ProgBar.ProgBarPlus.eBarLength.Full
        Me.Pbar3.BarLengthValue = CType(25, Short)
        Me.Pbar3.BarPadding = New System.Windows.Forms.Padding(0)
        Me.Pbar3.BarStyleFill = ProgBar.ProgBarPlus.eBarStyle.Solid
        Me.Pbar3.BarStyleHatch = System.Drawing.Drawing2D.HatchStyle.Vertical
        Me.Pbar3.BarStyleLinear = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Pbar3.BarStyleTexture = Nothing
        Me.Pbar3.BarStyleWrapMode = System.Drawing.Drawing2D.WrapMode.Clamp
        Me.Pbar3.BarType = ProgBar.ProgBarPlus.eBarType.Bar
        Me.Pbar3.Border = True
        Me.Pbar3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Pbar3.BorderWidth = CType(1, Short)
        Me.Pbar3.Corners.All = CType(0, Short)
        Me.Pbar3.Corners.LowerLeft = CType(0, Short)
        Me.Pbar3.Corners.LowerRight = CType(0, Short)
        Me.Pbar3.Corners.UpperLeft = CType(0, Short)
        Me.Pbar3.Corners.UpperRight = CType(0, Short)
        Me.Pbar3.CornersApply = ProgBar.ProgBarPlus.eCornersApply.Single
        Me.Pbar3.CylonInterval = CType(1, Short)
        Me.Pbar3.CylonMove = 5.0!
        Me.Pbar3.FillDirection = ProgBar.ProgBarPlus.eFillDirection.Normal
        cFocalPoints1.CenterPoint = CType(resources.GetObject("CFocalPoints1.CenterPoint"), System.Drawing.PointF)
        cFocalPoints1.FocusScales = CType(resources.GetObject("CFocalPoints1.FocusScales"), System.Drawing.PointF)
        Me.Pbar3.FocalPoints = cFocalPoints1
        Me.Pbar3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pbar3.ForeColor = System.Drawing.Color.Red
        Me.Pbar3.Location = New System.Drawing.Point(108, 12)
        Me.Pbar3.Name = "Pbar3"
        Me.Pbar3.Orientation = ProgBar.ProgBarPlus.eOrientation.Horizontal
        Me.Pbar3.Padding = New System.Windows.Forms.Padding(2)
        Me.Pbar3.Shape = ProgBar.ProgBarPlus.eShape.Rectangle
        Me.Pbar3.ShapeTextFont = New System.Drawing.Font("Arial Black", 30.0!)
        Me.Pbar3.ShapeTextRotate = ProgBar.ProgBarPlus.eRotateText.Horizontal
        Me.Pbar3.ShowDesignBorder = False
        Me.Pbar3.Size = New System.Drawing.Size(299, 27)
        Me.Pbar3.TabIndex = 45
        Me.Pbar3.TextAlignment = System.Drawing.StringAlignment.Center
        Me.Pbar3.TextAlignmentVert = System.Drawing.StringAlignment.Center
        Me.Pbar3.TextFormat = "Read {0}%"
        Me.Pbar3.TextPlacement = ProgBar.ProgBarPlus.eTextPlacement.Center
        Me.Pbar3.TextRotate = ProgBar.ProgBarPlus.eRotateText.Horizontal
        Me.Pbar3.TextShadow = True
        Me.Pbar3.TextShow = CType((ProgBar.ProgBarPlus.eTextShow.Text Or ProgBar.ProgBarPlus.eTextShow.Value), ProgBar.ProgBarPlus.eTextShow)
        Me.Pbar3.Value = 50
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "LOCUS_DataLogger"
        Me.SaveFileDialog1.Filter = "(*.bin)|*.bin"
        '
        'Timer1
        '
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 82)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(395, 333)
        Me.RichTextBox1.TabIndex = 46
        Me.RichTextBox1.Text = ""
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Button1.Location = New System.Drawing.Point(436, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 27)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "READ"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 49)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Pbar3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Save"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Pbar3 As ProgBar.ProgBarPlus
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
