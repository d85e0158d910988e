Partial Class frmPerfMon
    Inherits GUI.cmpForm


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblLoggerQueue = New System.Windows.Forms.Label()
        Me.lblLTPData = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblInsertData = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblInteractiveQueue = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblBroadcastMsgQueue = New System.Windows.Forms.Label()
        Me.lblRefreshData = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblMBPData = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblDirectBCastQueue = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblMsgQueue = New System.Windows.Forms.Label()
        Me.lblNetPositionRefreshData = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblExcelAndChartMsgQueue = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMTMToolbarRefreshData = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblNetPositionInsertData = New System.Windows.Forms.Label()
        Me.lable5 = New System.Windows.Forms.Label()
        Me.lblAdminmessages = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.70588!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.29412!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLoggerQueue, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLTPData, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInsertData, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.Label27, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInteractiveQueue, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBroadcastMsgQueue, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRefreshData, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label31, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMBPData, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDirectBCastQueue, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMsgQueue, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNetPositionRefreshData, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblExcelAndChartMsgQueue, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMTMToolbarRefreshData, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNetPositionInsertData, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lable5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAdminmessages, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 15
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.14301!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.142296!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.142296!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.142296!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(331, 384)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 359)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Logger Queue"
        '
        'lblLoggerQueue
        '
        Me.lblLoggerQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLoggerQueue.AutoSize = True
        Me.lblLoggerQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoggerQueue.Location = New System.Drawing.Point(217, 359)
        Me.lblLoggerQueue.Name = "lblLoggerQueue"
        Me.lblLoggerQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblLoggerQueue.TabIndex = 22
        Me.lblLoggerQueue.Text = "0"
        '
        'lblLTPData
        '
        Me.lblLTPData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLTPData.AutoSize = True
        Me.lblLTPData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLTPData.Location = New System.Drawing.Point(217, 331)
        Me.lblLTPData.Name = "lblLTPData"
        Me.lblLTPData.Size = New System.Drawing.Size(16, 16)
        Me.lblLTPData.TabIndex = 7
        Me.lblLTPData.Text = "0"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 256)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(129, 16)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Interactive Queue"
        '
        'lblInsertData
        '
        Me.lblInsertData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblInsertData.AutoSize = True
        Me.lblInsertData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInsertData.Location = New System.Drawing.Point(217, 306)
        Me.lblInsertData.Name = "lblInsertData"
        Me.lblInsertData.Size = New System.Drawing.Size(16, 16)
        Me.lblInsertData.TabIndex = 5
        Me.lblInsertData.Text = "0"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 331)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(77, 16)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = " LTP Data"
        '
        'lblInteractiveQueue
        '
        Me.lblInteractiveQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblInteractiveQueue.AutoSize = True
        Me.lblInteractiveQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInteractiveQueue.ForeColor = System.Drawing.Color.Maroon
        Me.lblInteractiveQueue.Location = New System.Drawing.Point(217, 256)
        Me.lblInteractiveQueue.Name = "lblInteractiveQueue"
        Me.lblInteractiveQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblInteractiveQueue.TabIndex = 20
        Me.lblInteractiveQueue.Text = "0"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 231)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(161, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Broadcast Msg Queue"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 306)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(79, 16)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "InsertData"
        '
        'lblBroadcastMsgQueue
        '
        Me.lblBroadcastMsgQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBroadcastMsgQueue.AutoSize = True
        Me.lblBroadcastMsgQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBroadcastMsgQueue.ForeColor = System.Drawing.Color.Maroon
        Me.lblBroadcastMsgQueue.Location = New System.Drawing.Point(217, 231)
        Me.lblBroadcastMsgQueue.Name = "lblBroadcastMsgQueue"
        Me.lblBroadcastMsgQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblBroadcastMsgQueue.TabIndex = 18
        Me.lblBroadcastMsgQueue.Text = "0"
        '
        'lblRefreshData
        '
        Me.lblRefreshData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRefreshData.AutoSize = True
        Me.lblRefreshData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefreshData.Location = New System.Drawing.Point(217, 281)
        Me.lblRefreshData.Name = "lblRefreshData"
        Me.lblRefreshData.Size = New System.Drawing.Size(16, 16)
        Me.lblRefreshData.TabIndex = 3
        Me.lblRefreshData.Text = "0"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 206)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 16)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "MBP Data"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 281)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(99, 16)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Refresh Data"
        '
        'lblMBPData
        '
        Me.lblMBPData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMBPData.AutoSize = True
        Me.lblMBPData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMBPData.ForeColor = System.Drawing.Color.Maroon
        Me.lblMBPData.Location = New System.Drawing.Point(217, 206)
        Me.lblMBPData.Name = "lblMBPData"
        Me.lblMBPData.Size = New System.Drawing.Size(16, 16)
        Me.lblMBPData.TabIndex = 16
        Me.lblMBPData.Text = "0"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 16)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Direct BCast Queue"
        '
        'lblDirectBCastQueue
        '
        Me.lblDirectBCastQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDirectBCastQueue.AutoSize = True
        Me.lblDirectBCastQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectBCastQueue.ForeColor = System.Drawing.Color.Maroon
        Me.lblDirectBCastQueue.Location = New System.Drawing.Point(217, 181)
        Me.lblDirectBCastQueue.Name = "lblDirectBCastQueue"
        Me.lblDirectBCastQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblDirectBCastQueue.TabIndex = 14
        Me.lblDirectBCastQueue.Text = "0"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Msg Queue"
        '
        'lblMsgQueue
        '
        Me.lblMsgQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMsgQueue.AutoSize = True
        Me.lblMsgQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgQueue.Location = New System.Drawing.Point(217, 156)
        Me.lblMsgQueue.Name = "lblMsgQueue"
        Me.lblMsgQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblMsgQueue.TabIndex = 12
        Me.lblMsgQueue.Text = "0"
        '
        'lblNetPositionRefreshData
        '
        Me.lblNetPositionRefreshData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNetPositionRefreshData.AutoSize = True
        Me.lblNetPositionRefreshData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetPositionRefreshData.Location = New System.Drawing.Point(217, 131)
        Me.lblNetPositionRefreshData.Name = "lblNetPositionRefreshData"
        Me.lblNetPositionRefreshData.Size = New System.Drawing.Size(16, 16)
        Me.lblNetPositionRefreshData.TabIndex = 11
        Me.lblNetPositionRefreshData.Text = "0"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(183, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "NetPosition Refresh Data"
        '
        'lblExcelAndChartMsgQueue
        '
        Me.lblExcelAndChartMsgQueue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExcelAndChartMsgQueue.AutoSize = True
        Me.lblExcelAndChartMsgQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExcelAndChartMsgQueue.Location = New System.Drawing.Point(217, 106)
        Me.lblExcelAndChartMsgQueue.Name = "lblExcelAndChartMsgQueue"
        Me.lblExcelAndChartMsgQueue.Size = New System.Drawing.Size(16, 16)
        Me.lblExcelAndChartMsgQueue.TabIndex = 9
        Me.lblExcelAndChartMsgQueue.Text = "0"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(199, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Excel And Chart Msg Queue"
        '
        'lblMTMToolbarRefreshData
        '
        Me.lblMTMToolbarRefreshData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMTMToolbarRefreshData.AutoSize = True
        Me.lblMTMToolbarRefreshData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMTMToolbarRefreshData.Location = New System.Drawing.Point(217, 81)
        Me.lblMTMToolbarRefreshData.Name = "lblMTMToolbarRefreshData"
        Me.lblMTMToolbarRefreshData.Size = New System.Drawing.Size(16, 16)
        Me.lblMTMToolbarRefreshData.TabIndex = 7
        Me.lblMTMToolbarRefreshData.Text = "0"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(196, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "MTM Toolbar Refresh Data"
        '
        'lblNetPositionInsertData
        '
        Me.lblNetPositionInsertData.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNetPositionInsertData.AutoSize = True
        Me.lblNetPositionInsertData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetPositionInsertData.Location = New System.Drawing.Point(217, 56)
        Me.lblNetPositionInsertData.Name = "lblNetPositionInsertData"
        Me.lblNetPositionInsertData.Size = New System.Drawing.Size(16, 16)
        Me.lblNetPositionInsertData.TabIndex = 5
        Me.lblNetPositionInsertData.Text = "0"
        '
        'lable5
        '
        Me.lable5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lable5.AutoSize = True
        Me.lable5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lable5.Location = New System.Drawing.Point(6, 56)
        Me.lable5.Name = "lable5"
        Me.lable5.Size = New System.Drawing.Size(167, 16)
        Me.lable5.TabIndex = 4
        Me.lable5.Text = "NetPosition Insert Data"
        '
        'lblAdminmessages
        '
        Me.lblAdminmessages.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAdminmessages.AutoSize = True
        Me.lblAdminmessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdminmessages.Location = New System.Drawing.Point(217, 31)
        Me.lblAdminmessages.Name = "lblAdminmessages"
        Me.lblAdminmessages.Size = New System.Drawing.Size(16, 16)
        Me.lblAdminmessages.TabIndex = 3
        Me.lblAdminmessages.Text = "0"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Admin Messages"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(247, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Count"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(58, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Queue Name"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'frmPerfMon
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(332, 407)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_OpenInTab = False
        Me.MaximumSize = New System.Drawing.Size(348, 446)
        Me.MinimumSize = New System.Drawing.Size(348, 444)
        Me.MyText = "Perf Mon"
        Me.Name = "frmPerfMon"
        Me.Text = "Perf Mon"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblExcelAndChartMsgQueue As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMTMToolbarRefreshData As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNetPositionInsertData As System.Windows.Forms.Label
    Friend WithEvents lable5 As System.Windows.Forms.Label
    Friend WithEvents lblAdminmessages As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblInteractiveQueue As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblBroadcastMsgQueue As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMBPData As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDirectBCastQueue As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblMsgQueue As System.Windows.Forms.Label
    Friend WithEvents lblNetPositionRefreshData As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLTPData As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblInsertData As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblRefreshData As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lblLoggerQueue As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
