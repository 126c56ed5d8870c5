<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnMonthPlus = New System.Windows.Forms.Button
        Me.btnYearPlus = New System.Windows.Forms.Button
        Me.btnMonthMinus = New System.Windows.Forms.Button
        Me.btnYearMinus = New System.Windows.Forms.Button
        Me.lblNow = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.MonthView1 = New MonthCalendar.MonthView
        Me.SuspendLayout()
        '
        'btnMonthPlus
        '
        Me.btnMonthPlus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMonthPlus.Location = New System.Drawing.Point(378, 404)
        Me.btnMonthPlus.Name = "btnMonthPlus"
        Me.btnMonthPlus.Size = New System.Drawing.Size(35, 23)
        Me.btnMonthPlus.TabIndex = 50
        Me.btnMonthPlus.TabStop = False
        Me.btnMonthPlus.Text = ">>"
        Me.btnMonthPlus.UseVisualStyleBackColor = True
        '
        'btnYearPlus
        '
        Me.btnYearPlus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnYearPlus.Location = New System.Drawing.Point(420, 404)
        Me.btnYearPlus.Name = "btnYearPlus"
        Me.btnYearPlus.Size = New System.Drawing.Size(35, 23)
        Me.btnYearPlus.TabIndex = 49
        Me.btnYearPlus.TabStop = False
        Me.btnYearPlus.Text = ">>"
        Me.btnYearPlus.UseVisualStyleBackColor = True
        '
        'btnMonthMinus
        '
        Me.btnMonthMinus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMonthMinus.Location = New System.Drawing.Point(229, 404)
        Me.btnMonthMinus.Name = "btnMonthMinus"
        Me.btnMonthMinus.Size = New System.Drawing.Size(35, 23)
        Me.btnMonthMinus.TabIndex = 48
        Me.btnMonthMinus.TabStop = False
        Me.btnMonthMinus.Text = "<"
        Me.btnMonthMinus.UseVisualStyleBackColor = True
        '
        'btnYearMinus
        '
        Me.btnYearMinus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnYearMinus.Location = New System.Drawing.Point(187, 404)
        Me.btnYearMinus.Name = "btnYearMinus"
        Me.btnYearMinus.Size = New System.Drawing.Size(35, 23)
        Me.btnYearMinus.TabIndex = 47
        Me.btnYearMinus.TabStop = False
        Me.btnYearMinus.Text = "<<"
        Me.btnYearMinus.UseVisualStyleBackColor = True
        '
        'lblNow
        '
        Me.lblNow.Location = New System.Drawing.Point(271, 404)
        Me.lblNow.Name = "lblNow"
        Me.lblNow.Size = New System.Drawing.Size(100, 23)
        Me.lblNow.TabIndex = 46
        Me.lblNow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(33, 187)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "fill calendar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MonthView1
        '
        Me.MonthView1.ActualColor1 = System.Drawing.Color.SteelBlue
        Me.MonthView1.ActualColor2 = System.Drawing.Color.SteelBlue
        Me.MonthView1.ActualDay = New Date(CType(0, Long))
        Me.MonthView1.BackColor = System.Drawing.SystemColors.Control
        Me.MonthView1.BaseActiveColor1 = System.Drawing.Color.LightBlue
        Me.MonthView1.BaseActiveColor2 = System.Drawing.Color.DeepSkyBlue
        Me.MonthView1.BasePasiveColor1 = System.Drawing.Color.LightGray
        Me.MonthView1.BasePasiveColor2 = System.Drawing.Color.DarkGray
        Me.MonthView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MonthView1.HeadColor1 = System.Drawing.Color.AliceBlue
        Me.MonthView1.HeadColor2 = System.Drawing.Color.AliceBlue
        Me.MonthView1.HeuteColor1 = System.Drawing.Color.Gold
        Me.MonthView1.HeuteColor2 = System.Drawing.Color.Orange
        Me.MonthView1.Location = New System.Drawing.Point(188, 22)
        Me.MonthView1.Name = "MonthView1"
        Me.MonthView1.Size = New System.Drawing.Size(627, 364)
        Me.MonthView1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(853, 507)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnMonthPlus)
        Me.Controls.Add(Me.btnYearPlus)
        Me.Controls.Add(Me.btnMonthMinus)
        Me.Controls.Add(Me.btnYearMinus)
        Me.Controls.Add(Me.lblNow)
        Me.Controls.Add(Me.MonthView1)
        Me.Name = "Form1"
        Me.Text = "testform"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MonthView1 As MonthCalendar.MonthView
    Friend WithEvents btnMonthPlus As System.Windows.Forms.Button
    Friend WithEvents btnYearPlus As System.Windows.Forms.Button
    Friend WithEvents btnMonthMinus As System.Windows.Forms.Button
    Friend WithEvents btnYearMinus As System.Windows.Forms.Button
    Friend WithEvents lblNow As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
