Partial Class OMMonthCalendar
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents OmDayInMonth20 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth21 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth13 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth14 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth9 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth12 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth11 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth10 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth8 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth6 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth7 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth1 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth3 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth4 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth5 As ElleNor.OMDayInMonth
    Friend WithEvents lblDay6 As System.Windows.Forms.Label
    Friend WithEvents lblDay5 As System.Windows.Forms.Label
    Friend WithEvents lblDay4 As System.Windows.Forms.Label
    Friend WithEvents lblDay3 As System.Windows.Forms.Label
    Friend WithEvents lblDay2 As System.Windows.Forms.Label
    Friend WithEvents lblDay1 As System.Windows.Forms.Label
    Friend WithEvents OmDayInMonth40 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth27 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth39 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth35 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth38 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth34 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth42 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth41 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth37 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth2 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth36 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth29 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth26 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth30 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth31 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth32 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth25 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth33 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth15 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth16 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth28 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth17 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth24 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth18 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth19 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth22 As ElleNor.OMDayInMonth
    Friend WithEvents OmDayInMonth23 As ElleNor.OMDayInMonth

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.OmDayInMonth5 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth2 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth4 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth3 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth1 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth8 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth10 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth11 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth12 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth9 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth26 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth25 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth24 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth23 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth22 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth19 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth18 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth17 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth16 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth15 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth33 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth32 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth31 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth30 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth29 = New ElleNor.OMDayInMonth
        Me.lblDay1 = New System.Windows.Forms.Label
        Me.lblDay2 = New System.Windows.Forms.Label
        Me.lblDay3 = New System.Windows.Forms.Label
        Me.lblDay4 = New System.Windows.Forms.Label
        Me.lblDay5 = New System.Windows.Forms.Label
        Me.lblDay6 = New System.Windows.Forms.Label
        Me.OmDayInMonth36 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth37 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth38 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth39 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth40 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth7 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth6 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth14 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth13 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth21 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth20 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth28 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth27 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth35 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth34 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth42 = New ElleNor.OMDayInMonth
        Me.OmDayInMonth41 = New ElleNor.OMDayInMonth
        Me.SuspendLayout()
        '
        'OmDayInMonth5
        '
        Me.OmDayInMonth5.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth5.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth5.Location = New System.Drawing.Point(544, 24)
        Me.OmDayInMonth5.Name = "OmDayInMonth5"
        Me.OmDayInMonth5.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth5.TabIndex = 0
        '
        'OmDayInMonth2
        '
        Me.OmDayInMonth2.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth2.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth2.Location = New System.Drawing.Point(136, 24)
        Me.OmDayInMonth2.Name = "OmDayInMonth2"
        Me.OmDayInMonth2.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth2.TabIndex = 1
        '
        'OmDayInMonth4
        '
        Me.OmDayInMonth4.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth4.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth4.Location = New System.Drawing.Point(408, 24)
        Me.OmDayInMonth4.Name = "OmDayInMonth4"
        Me.OmDayInMonth4.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth4.TabIndex = 2
        '
        'OmDayInMonth3
        '
        Me.OmDayInMonth3.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth3.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth3.Location = New System.Drawing.Point(272, 24)
        Me.OmDayInMonth3.Name = "OmDayInMonth3"
        Me.OmDayInMonth3.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth3.TabIndex = 3
        '
        'OmDayInMonth1
        '
        Me.OmDayInMonth1.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth1.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth1.Location = New System.Drawing.Point(0, 24)
        Me.OmDayInMonth1.Name = "OmDayInMonth1"
        Me.OmDayInMonth1.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth1.TabIndex = 4
        '
        'OmDayInMonth8
        '
        Me.OmDayInMonth8.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth8.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth8.Location = New System.Drawing.Point(0, 120)
        Me.OmDayInMonth8.Name = "OmDayInMonth8"
        Me.OmDayInMonth8.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth8.TabIndex = 11
        '
        'OmDayInMonth10
        '
        Me.OmDayInMonth10.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth10.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth10.Location = New System.Drawing.Point(272, 120)
        Me.OmDayInMonth10.Name = "OmDayInMonth10"
        Me.OmDayInMonth10.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth10.TabIndex = 10
        '
        'OmDayInMonth11
        '
        Me.OmDayInMonth11.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth11.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth11.Location = New System.Drawing.Point(408, 120)
        Me.OmDayInMonth11.Name = "OmDayInMonth11"
        Me.OmDayInMonth11.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth11.TabIndex = 9
        '
        'OmDayInMonth12
        '
        Me.OmDayInMonth12.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth12.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth12.Location = New System.Drawing.Point(544, 120)
        Me.OmDayInMonth12.Name = "OmDayInMonth12"
        Me.OmDayInMonth12.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth12.TabIndex = 8
        '
        'OmDayInMonth9
        '
        Me.OmDayInMonth9.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth9.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth9.Location = New System.Drawing.Point(136, 120)
        Me.OmDayInMonth9.Name = "OmDayInMonth9"
        Me.OmDayInMonth9.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth9.TabIndex = 7
        '
        'OmDayInMonth26
        '
        Me.OmDayInMonth26.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth26.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth26.Location = New System.Drawing.Point(544, 312)
        Me.OmDayInMonth26.Name = "OmDayInMonth26"
        Me.OmDayInMonth26.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth26.TabIndex = 25
        '
        'OmDayInMonth25
        '
        Me.OmDayInMonth25.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth25.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth25.Location = New System.Drawing.Point(408, 312)
        Me.OmDayInMonth25.Name = "OmDayInMonth25"
        Me.OmDayInMonth25.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth25.TabIndex = 24
        '
        'OmDayInMonth24
        '
        Me.OmDayInMonth24.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth24.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth24.Location = New System.Drawing.Point(272, 312)
        Me.OmDayInMonth24.Name = "OmDayInMonth24"
        Me.OmDayInMonth24.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth24.TabIndex = 23
        '
        'OmDayInMonth23
        '
        Me.OmDayInMonth23.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth23.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth23.Location = New System.Drawing.Point(136, 312)
        Me.OmDayInMonth23.Name = "OmDayInMonth23"
        Me.OmDayInMonth23.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth23.TabIndex = 22
        '
        'OmDayInMonth22
        '
        Me.OmDayInMonth22.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth22.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth22.Location = New System.Drawing.Point(0, 312)
        Me.OmDayInMonth22.Name = "OmDayInMonth22"
        Me.OmDayInMonth22.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth22.TabIndex = 21
        '
        'OmDayInMonth19
        '
        Me.OmDayInMonth19.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth19.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth19.Location = New System.Drawing.Point(544, 216)
        Me.OmDayInMonth19.Name = "OmDayInMonth19"
        Me.OmDayInMonth19.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth19.TabIndex = 18
        '
        'OmDayInMonth18
        '
        Me.OmDayInMonth18.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth18.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth18.Location = New System.Drawing.Point(408, 216)
        Me.OmDayInMonth18.Name = "OmDayInMonth18"
        Me.OmDayInMonth18.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth18.TabIndex = 17
        '
        'OmDayInMonth17
        '
        Me.OmDayInMonth17.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth17.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth17.Location = New System.Drawing.Point(272, 216)
        Me.OmDayInMonth17.Name = "OmDayInMonth17"
        Me.OmDayInMonth17.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth17.TabIndex = 16
        '
        'OmDayInMonth16
        '
        Me.OmDayInMonth16.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth16.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth16.Location = New System.Drawing.Point(136, 216)
        Me.OmDayInMonth16.Name = "OmDayInMonth16"
        Me.OmDayInMonth16.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth16.TabIndex = 15
        '
        'OmDayInMonth15
        '
        Me.OmDayInMonth15.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth15.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth15.Location = New System.Drawing.Point(0, 216)
        Me.OmDayInMonth15.Name = "OmDayInMonth15"
        Me.OmDayInMonth15.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth15.TabIndex = 14
        '
        'OmDayInMonth33
        '
        Me.OmDayInMonth33.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth33.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth33.Location = New System.Drawing.Point(136, 408)
        Me.OmDayInMonth33.Name = "OmDayInMonth33"
        Me.OmDayInMonth33.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth33.TabIndex = 32
        '
        'OmDayInMonth32
        '
        Me.OmDayInMonth32.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth32.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth32.Location = New System.Drawing.Point(272, 408)
        Me.OmDayInMonth32.Name = "OmDayInMonth32"
        Me.OmDayInMonth32.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth32.TabIndex = 31
        '
        'OmDayInMonth31
        '
        Me.OmDayInMonth31.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth31.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth31.Location = New System.Drawing.Point(408, 408)
        Me.OmDayInMonth31.Name = "OmDayInMonth31"
        Me.OmDayInMonth31.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth31.TabIndex = 30
        '
        'OmDayInMonth30
        '
        Me.OmDayInMonth30.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth30.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth30.Location = New System.Drawing.Point(544, 408)
        Me.OmDayInMonth30.Name = "OmDayInMonth30"
        Me.OmDayInMonth30.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth30.TabIndex = 29
        '
        'OmDayInMonth29
        '
        Me.OmDayInMonth29.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth29.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth29.Location = New System.Drawing.Point(0, 408)
        Me.OmDayInMonth29.Name = "OmDayInMonth29"
        Me.OmDayInMonth29.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth29.TabIndex = 28
        '
        'lblDay1
        '
        Me.lblDay1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay1.Name = "lblDay1"
        Me.lblDay1.Size = New System.Drawing.Size(136, 23)
        Me.lblDay1.TabIndex = 35
        Me.lblDay1.Text = "Monday"
        Me.lblDay1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay2
        '
        Me.lblDay2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay2.Location = New System.Drawing.Point(136, 0)
        Me.lblDay2.Name = "lblDay2"
        Me.lblDay2.Size = New System.Drawing.Size(136, 23)
        Me.lblDay2.TabIndex = 36
        Me.lblDay2.Text = "Tuesday"
        Me.lblDay2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay3
        '
        Me.lblDay3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay3.Location = New System.Drawing.Point(272, 0)
        Me.lblDay3.Name = "lblDay3"
        Me.lblDay3.Size = New System.Drawing.Size(136, 23)
        Me.lblDay3.TabIndex = 37
        Me.lblDay3.Text = "Wednesday"
        Me.lblDay3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay4
        '
        Me.lblDay4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay4.Location = New System.Drawing.Point(408, 0)
        Me.lblDay4.Name = "lblDay4"
        Me.lblDay4.Size = New System.Drawing.Size(136, 23)
        Me.lblDay4.TabIndex = 38
        Me.lblDay4.Text = "Thursday"
        Me.lblDay4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay5
        '
        Me.lblDay5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay5.Location = New System.Drawing.Point(544, 0)
        Me.lblDay5.Name = "lblDay5"
        Me.lblDay5.Size = New System.Drawing.Size(136, 23)
        Me.lblDay5.TabIndex = 39
        Me.lblDay5.Text = "Friday"
        Me.lblDay5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDay6
        '
        Me.lblDay6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDay6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDay6.Location = New System.Drawing.Point(680, 0)
        Me.lblDay6.Name = "lblDay6"
        Me.lblDay6.Size = New System.Drawing.Size(136, 23)
        Me.lblDay6.TabIndex = 40
        Me.lblDay6.Text = "Sat / Sun"
        Me.lblDay6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OmDayInMonth36
        '
        Me.OmDayInMonth36.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth36.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth36.Location = New System.Drawing.Point(0, 504)
        Me.OmDayInMonth36.Name = "OmDayInMonth36"
        Me.OmDayInMonth36.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth36.TabIndex = 41
        '
        'OmDayInMonth37
        '
        Me.OmDayInMonth37.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth37.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth37.Location = New System.Drawing.Point(136, 504)
        Me.OmDayInMonth37.Name = "OmDayInMonth37"
        Me.OmDayInMonth37.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth37.TabIndex = 42
        '
        'OmDayInMonth38
        '
        Me.OmDayInMonth38.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth38.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth38.Location = New System.Drawing.Point(272, 504)
        Me.OmDayInMonth38.Name = "OmDayInMonth38"
        Me.OmDayInMonth38.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth38.TabIndex = 43
        '
        'OmDayInMonth39
        '
        Me.OmDayInMonth39.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth39.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth39.Location = New System.Drawing.Point(408, 504)
        Me.OmDayInMonth39.Name = "OmDayInMonth39"
        Me.OmDayInMonth39.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth39.TabIndex = 44
        '
        'OmDayInMonth40
        '
        Me.OmDayInMonth40.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth40.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth40.Location = New System.Drawing.Point(544, 504)
        Me.OmDayInMonth40.Name = "OmDayInMonth40"
        Me.OmDayInMonth40.Size = New System.Drawing.Size(136, 96)
        Me.OmDayInMonth40.TabIndex = 45
        '
        'OmDayInMonth7
        '
        Me.OmDayInMonth7.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth7.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth7.Location = New System.Drawing.Point(680, 72)
        Me.OmDayInMonth7.Name = "OmDayInMonth7"
        Me.OmDayInMonth7.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth7.TabIndex = 49
        '
        'OmDayInMonth6
        '
        Me.OmDayInMonth6.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth6.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth6.Location = New System.Drawing.Point(680, 24)
        Me.OmDayInMonth6.Name = "OmDayInMonth6"
        Me.OmDayInMonth6.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth6.TabIndex = 48
        '
        'OmDayInMonth14
        '
        Me.OmDayInMonth14.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth14.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth14.Location = New System.Drawing.Point(680, 168)
        Me.OmDayInMonth14.Name = "OmDayInMonth14"
        Me.OmDayInMonth14.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth14.TabIndex = 51
        '
        'OmDayInMonth13
        '
        Me.OmDayInMonth13.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth13.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth13.Location = New System.Drawing.Point(680, 120)
        Me.OmDayInMonth13.Name = "OmDayInMonth13"
        Me.OmDayInMonth13.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth13.TabIndex = 50
        '
        'OmDayInMonth21
        '
        Me.OmDayInMonth21.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth21.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth21.Location = New System.Drawing.Point(680, 264)
        Me.OmDayInMonth21.Name = "OmDayInMonth21"
        Me.OmDayInMonth21.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth21.TabIndex = 53
        '
        'OmDayInMonth20
        '
        Me.OmDayInMonth20.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth20.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth20.Location = New System.Drawing.Point(680, 216)
        Me.OmDayInMonth20.Name = "OmDayInMonth20"
        Me.OmDayInMonth20.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth20.TabIndex = 52
        '
        'OmDayInMonth28
        '
        Me.OmDayInMonth28.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth28.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth28.Location = New System.Drawing.Point(680, 360)
        Me.OmDayInMonth28.Name = "OmDayInMonth28"
        Me.OmDayInMonth28.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth28.TabIndex = 55
        '
        'OmDayInMonth27
        '
        Me.OmDayInMonth27.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth27.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth27.Location = New System.Drawing.Point(680, 312)
        Me.OmDayInMonth27.Name = "OmDayInMonth27"
        Me.OmDayInMonth27.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth27.TabIndex = 54
        '
        'OmDayInMonth35
        '
        Me.OmDayInMonth35.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth35.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth35.Location = New System.Drawing.Point(680, 456)
        Me.OmDayInMonth35.Name = "OmDayInMonth35"
        Me.OmDayInMonth35.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth35.TabIndex = 57
        '
        'OmDayInMonth34
        '
        Me.OmDayInMonth34.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth34.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth34.Location = New System.Drawing.Point(680, 408)
        Me.OmDayInMonth34.Name = "OmDayInMonth34"
        Me.OmDayInMonth34.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth34.TabIndex = 56
        '
        'OmDayInMonth42
        '
        Me.OmDayInMonth42.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth42.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth42.Location = New System.Drawing.Point(680, 552)
        Me.OmDayInMonth42.Name = "OmDayInMonth42"
        Me.OmDayInMonth42.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth42.TabIndex = 59
        '
        'OmDayInMonth41
        '
        Me.OmDayInMonth41.BackColor = System.Drawing.Color.White
        Me.OmDayInMonth41.ForeColor = System.Drawing.Color.Maroon
        Me.OmDayInMonth41.Location = New System.Drawing.Point(680, 504)
        Me.OmDayInMonth41.Name = "OmDayInMonth41"
        Me.OmDayInMonth41.Size = New System.Drawing.Size(136, 48)
        Me.OmDayInMonth41.TabIndex = 58
        '
        'OMMonthCalendar
        '
        Me.AutoScroll = True
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.OmDayInMonth42, Me.OmDayInMonth41, Me.OmDayInMonth35, Me.OmDayInMonth34, Me.OmDayInMonth28, Me.OmDayInMonth27, Me.OmDayInMonth21, Me.OmDayInMonth20, Me.OmDayInMonth14, Me.OmDayInMonth13, Me.OmDayInMonth7, Me.OmDayInMonth6, Me.OmDayInMonth40, Me.OmDayInMonth39, Me.OmDayInMonth38, Me.OmDayInMonth37, Me.OmDayInMonth36, Me.lblDay6, Me.lblDay5, Me.lblDay4, Me.lblDay3, Me.lblDay2, Me.lblDay1, Me.OmDayInMonth33, Me.OmDayInMonth32, Me.OmDayInMonth31, Me.OmDayInMonth30, Me.OmDayInMonth29, Me.OmDayInMonth26, Me.OmDayInMonth25, Me.OmDayInMonth24, Me.OmDayInMonth23, Me.OmDayInMonth22, Me.OmDayInMonth19, Me.OmDayInMonth18, Me.OmDayInMonth17, Me.OmDayInMonth16, Me.OmDayInMonth15, Me.OmDayInMonth8, Me.OmDayInMonth10, Me.OmDayInMonth11, Me.OmDayInMonth12, Me.OmDayInMonth9, Me.OmDayInMonth1, Me.OmDayInMonth3, Me.OmDayInMonth4, Me.OmDayInMonth2, Me.OmDayInMonth5})
        Me.Name = "OMMonthCalendar"
        Me.Size = New System.Drawing.Size(799, 575)
        Me.ResumeLayout(False)

    End Sub

End Class
