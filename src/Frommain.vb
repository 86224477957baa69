' Drives a barcode-scanning form. Loading the form initializes the scanner module, and closing it
' frees the module. Each scan reads raw bytes into a shared buffer, decodes them with the encoding
' chosen in comboBox1 and shows the text. A scan can come from clicking pictureBox2, from the scan
' key or Enter, or from timer ticks in continuous mode. Scan handlers reset code_length to zero
' first, so getCodeByEncode reads new data instead of decoding the previous buffer again.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class Frommain
#Region "成员"
	Dim pszData(1023) As Byte
	''' <summary>
	''' Holds the raw bytes of the last scan, and code_length counts the valid bytes in it. A
	''' code_length of zero means nothing is cached.
	''' </summary>
	Private code_data(2047) As Byte
	Private code_length As Integer = 0
	#End Region

	Public Shared Sub Main()
		 Application.Run(Frommain)
	End Sub 'Main

#Region "成员函数"
	Public Sub New()
		MyBase.New
		InitializeComponent
		' KeyPreview lets the form's KeyDown see the scan key, Enter and Escape even while the
		' text box has focus.
		Me.KeyPreview = True
		' Index 0 selects UTF-8 decoding by default.
		Me.comboBox1.SelectedIndex = 0

	End Sub 'New


    Private Sub checkBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBox1.Click
        If checkBox1.Checked Then
            ' Cancelling the prompt unchecks the box, so the timer never starts.
            If MessageBox.Show("开启连续扫描？", "提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.OK Then
                checkBox1.Checked = False
            Else
                Me.labelSum.Text = "0"
                Me.labelSuccess.Text = "0"
                Me.label10.Text = "模式：连续扫描"
                ' The timer interval is taken in milliseconds from numericUpDown1, and both
                ' counters restart at zero for this run.
                timerScan.Interval = CType(Me.numericUpDown1.Value, Integer)
                timerScan.Enabled = True
            End If
        Else
            timerScan.Enabled = False
            ' The totals are shown before they are cleared, so they can be noted down.
            MessageBox.Show("请记录测试信息内容." & vbLf & "扫描次数" & Me.labelSum.Text & vbLf & "成功" & Me.labelSuccess.Text, "提示", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Me.label10.Text = "模式：单一扫描"
            Me.labelSum.Text = "0"
            Me.labelSuccess.Text = "0"
        End If
    End Sub

    Private Sub btnScan_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub 'btnScan_Click

    Private Sub pictureBox2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictureBox2.Click
        ' Clearing code_length forces getCodeByEncode to read the scanner again.
        Me.code_length = 0
        Me.textBox1.Text = getCodeByEncode(Me.comboBox1.SelectedIndex)
        Try
            ' Every attempt is counted, but success is counted only for non-empty text. For
            ' example, three scans with one empty read show 3 and 2. If either label holds
            ' non-numeric text, Convert throws and both counters reset to 0.
            Me.labelSum.Text = Convert.ToString(Convert.ToInt32(Me.labelSum.Text) + 1)
            If String.IsNullOrEmpty(Me.textBox1.Text) Then
                Return
            End If
            Barcode2D.WincePda.CommonClass.PlaySound()
            Me.labelSuccess.Text = Convert.ToString(Convert.ToInt32(Me.labelSuccess.Text) + 1)
        Catch ex As Exception
            Me.labelSuccess.Text = "0"
            Me.labelSum.Text = "0"
        End Try
    End Sub 'pictureBox2_Click

    Private Sub pictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pictureBox1.Click
        Me.Close()
    End Sub 'pictureBox1_Click

    Private Sub Frommain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        checkBox1.Checked = False
        Barcode2D.WincePda.Chinese.Barcode2D.Barcode.InitModule()
        Me.labelSum.Text = "0"
        Me.labelSuccess.Text = "0"
        Me.label10.Text = "模式：单一扫描"
    End Sub 'Frommain_Load

    Private Sub Frommain_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        ' The timer is stopped before the module is freed, so no tick reads from a freed scanner.
        timerScan.Enabled = False
        Barcode2D.WincePda.Chinese.Barcode2D.Barcode.FreeModule()
    End Sub 'Frommain_Closed

    Public Function getCodeByEncode(ByVal n As Integer) As String
        Dim ss As String = String.Empty
        ' The return value of scan_data is used as the byte count. A result of zero or less makes
        ' the function return an empty string.
        If Me.code_length = 0 Then
            Me.code_length = Barcode2D.WincePda.Chinese.Barcode2D.Barcode.scan_data(Me.code_data)
        End If
        Try
            If Me.code_length > 0 Then
                ' 0 selects UTF-8, 1 Windows-1252, 2 GB2312 and 3 UTF-16 little-endian
                ' (Encoding.Unicode). Any other value falls back to UTF-8.
                If n = 0 Then
                    ss = System.Text.Encoding.UTF8.GetString(Me.code_data, 0, Me.code_length)
                ElseIf n = 1 Then
                    ss = System.Text.Encoding.GetEncoding("Windows-1252").GetString(Me.code_data, 0, Me.code_length)
                ElseIf n = 2 Then
                    ss = System.Text.Encoding.GetEncoding("GB2312").GetString(Me.code_data, 0, Me.code_length)
                ElseIf n = 3 Then
                    ss = System.Text.Encoding.Unicode.GetString(Me.code_data, 0, Me.code_length)
                Else
                    ss = System.Text.Encoding.UTF8.GetString(Me.code_data, 0, Me.code_length)
                End If
                Return ss
            End If
            Return System.String.Empty
        Catch ex As Exception
            Return System.String.Empty
        End Try
    End Function

    Private Sub Frommain_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' The scan key or Enter runs the same scan path as clicking pictureBox2, which ignores its
        ' arguments.
        If e.KeyValue = Barcode2D.WincePda.CommonClass.pda_SCAN_KEY OrElse e.KeyCode = Windows.Forms.Keys.Enter Then
            ' 扫描键有效后的处理方式
            pictureBox2_Click(Nothing, Nothing)
        ElseIf e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub
#End Region


    Private Sub timerScan_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerScan.Tick
        ' Each tick repeats the manual scan sequence, so both counters keep accumulating during
        ' continuous mode.
        Me.code_length = 0
        Me.textBox1.Text = getCodeByEncode(Me.comboBox1.SelectedIndex)
        Try
            Me.labelSum.Text = Convert.ToString(Convert.ToInt32(Me.labelSum.Text) + 1)
            If String.IsNullOrEmpty(Me.textBox1.Text) Then
                Return
            End If
            Barcode2D.WincePda.CommonClass.PlaySound()
            Me.labelSuccess.Text = Convert.ToString(Convert.ToInt32(Me.labelSuccess.Text) + 1)
        Catch ex As Exception
            Me.labelSuccess.Text = "0"
            Me.labelSum.Text = "0"
        End Try
    End Sub
End Class 'Frommain
