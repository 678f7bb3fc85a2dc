' Provides a serial terminal window. The load handler fills the setting combo boxes and a short
' command list with small wrapper items. The connect button copies the chosen settings into
' SerialPort1 and then opens or closes it. The send button builds a string from the selected
' command item, optional EN text and line endings. Received text arrives on the port's event
' thread and is passed to the UI thread before it is shown. Whether SerialPort1 is open is the
' shared state: the setting combos are locked while it is open, and sending is enabled only after
' a successful connect.
Imports System.IO.Ports

Public Class Form1

    Public Sub New()
        InitializeComponent()
        ' Load and the send button are attached here with AddHandler, while the other handlers are
        ' attached by Handles clauses.
        AddHandler Me.Load, AddressOf Form1_Load
        AddHandler SndButton.Click, AddressOf SndButton_Click
    End Sub

    '
    '■イベントハンドラ
    '

    'フォームロード
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'ポート名
        For Each name As String In SerialPort.GetPortNames()
            ' Each port name is stored as a plain string, so its ToString is the name that the
            ' connect handler later copies into PortName.
            cmbPortName.Items.Add(name)
        Next
        ' If no port is found, nothing is selected and cmbPortName.SelectedItem stays Nothing.
        If cmbPortName.Items.Count > 0 Then cmbPortName.SelectedIndex = 0

        'ボーレート
        For Each rate As Integer In New Integer() {4800, 9600, 19200, 38400, 57600, 115200}
            ' The combo shows the item's ToString (its NAME), while the connect handler reads the
            ' typed value back out of SelectedItem.
            Dim objBaudRate As New BaudRateItem
            objBaudRate.NAME = rate.ToString()
            objBaudRate.BAUDRATE = rate
            cmbBaudRate.Items.Add(objBaudRate)
        Next
        ' Index 1 in the list above makes 9600 the default rate.
        cmbBaudRate.SelectedIndex = 1

        'ハンドシェイク
        For Each value As Handshake In [Enum].GetValues(GetType(Handshake))
            Dim objHandShake As New HandShakeItem
            objHandShake.NAME = value.ToString()
            objHandShake.HANDSHAKE = value
            cmbHandShake.Items.Add(objHandShake)
        Next
        ' Handshake.None comes first in the enum values, so index 0 starts with no handshaking.
        cmbHandShake.SelectedIndex = 0

        'パリティ
        For Each value As Parity In [Enum].GetValues(GetType(Parity))
            Dim objParityBit As New ParityItem
            objParityBit.NAME = value.ToString()
            objParityBit.PARITY = value
            CmbParityBit.Items.Add(objParityBit)
        Next
        ' Parity.None is listed first, so index 0 starts with no parity.
        CmbParityBit.SelectedIndex = 0

        'ストップビット（StopBits.None はポートが受け付けない）
        Dim stopNames() As String = {"1", "1.5", "2"}
        ' stopNames and stopValues are parallel arrays, where the same index pairs a label with
        ' its value, so they must keep the same length and order.
        Dim stopValues() As StopBits = {StopBits.One, StopBits.OnePointFive, StopBits.Two}
        For i As Integer = 0 To stopNames.Length - 1
            Dim objStopBit As New StopBitsItem
            objStopBit.NAME = stopNames(i)
            objStopBit.StopBit = stopValues(i)
            CmbStopBits.Items.Add(objStopBit)
        Next
        CmbStopBits.SelectedIndex = 0

        'エンコード
        Dim encNames() As String = {"ASCII", "SJIS", "UTF8"}
        ' encNames and encCodes are parallel arrays in the same way. GetEncoding turns each code
        ' name into the Encoding object used for both Write and ReadExisting.
        Dim encCodes() As String = {"us-ascii", "shift_jis", "utf-8"}
        For i As Integer = 0 To encNames.Length - 1
            Dim objEncode As New EncodeItem
            objEncode.NAME = encNames(i)
            objEncode.Encode = System.Text.Encoding.GetEncoding(encCodes(i))
            CmbEncode.Items.Add(objEncode)
        Next
        CmbEncode.SelectedIndex = 0

        'Cresson cmd
        Dim Cressen As CressonCmdItem

        Cressen = New CressonCmdItem
        Cressen.NAME = "VER"
        ' leng is the highest CmdCode index, not a count. It must be set before CmdCode because
        ' its setter allocates the array, so leng 0 gives one slot.
        Cressen.leng = 0
        Cressen.CmdCode(0) = "VER"
        Cressen.Enhance = False
        Cressen.CmdComment1 = "バージョン"
        Cressen.CmdComment2 = "コントローラのバージョンを読み出します。"
        CmbCressonCmd.Items.Add(Cressen)

        Cressen = New CressonCmdItem
        Cressen.NAME = "SPD"
        ' leng 1 gives two slots: "SPD" and a space that separates it from the EN text. Enhance
        ' True makes the send handler append that text.
        Cressen.leng = 1
        Cressen.CmdCode(0) = "SPD"
        Cressen.CmdCode(1) = " "
        Cressen.Enhance = True
        Cressen.CmdComment1 = "速度設定"
        Cressen.CmdComment2 = "ENに入力した値を速度として設定します。"
        CmbCressonCmd.Items.Add(Cressen)

        Cressen = New CressonCmdItem
        Cressen.NAME = "STOP"
        Cressen.leng = 0
        Cressen.CmdCode(0) = "STOP"
        Cressen.Enhance = False
        Cressen.CmdComment1 = "停止"
        Cressen.CmdComment2 = "動作中の軸を停止します。"
        CmbCressonCmd.Items.Add(Cressen)

        ' Setting the index raises CmbCressonCmd_SelectedIndexChanged, which fills the comment
        ' controls and hides the EN box for VER.
        CmbCressonCmd.SelectedIndex = 0

    End Sub

    'フォームクローズ
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '通信が正常に終了していない場合に備えポートクローズ
        If SerialPort1.IsOpen Then
            ' Closing here releases the port when the window closes while still connected,
            ' including closes started by ExitButton.
            SerialPort1.Close()
        End If

    End Sub

    '終了ボタン　クリック
    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        'アプリケーションを終了する
        Me.Close()

    End Sub

    '接続ボタン/切断ボタン　クリック
    Private Sub ConnectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectButton.Click

        ' The same button both connects and disconnects, chosen by the port's current state.
        If SerialPort1.IsOpen Then
            'ポートOPEN済み＝>ポートをCLOSEする
            SerialPort1.Close()
            'ボタン制御
            SndButton.Enabled = False
            ConnectButton.Text = "接続"

            ' The settings are unlocked again so they can be changed while the port is closed.
            cmbBaudRate.Enabled = True
            CmbEncode.Enabled = True
            cmbHandShake.Enabled = True
            CmbParityBit.Enabled = True
            cmbPortName.Enabled = True
            CmbStopBits.Enabled = True
        Else

            'シリアルポート通信設定
            SerialPort1.PortName = cmbPortName.SelectedItem.ToString()
            cmbPortName.Enabled = False

            Dim obj As BaudRateItem
            ' SelectedItem is typed Object, so this assignment relies on an implicit narrowing
            ' conversion back to the wrapper type.
            obj = cmbBaudRate.SelectedItem
            SerialPort1.BaudRate = obj.BAUDRATE
            cmbBaudRate.Enabled = False

            ' Data bits have no control on the form and are always 8.
            SerialPort1.DataBits = 8

            Dim objParityBit As ParityItem = CmbParityBit.SelectedItem
            SerialPort1.Parity = objParityBit.PARITY
            CmbParityBit.Enabled = False

            Dim objStopBit As StopBitsItem = CmbStopBits.SelectedItem
            SerialPort1.StopBits = objStopBit.StopBit
            CmbStopBits.Enabled = False

            Dim objHandShake As HandShakeItem
            objHandShake = cmbHandShake.SelectedItem
            SerialPort1.Handshake = objHandShake.HANDSHAKE
            cmbHandShake.Enabled = False

            Dim objEncode As EncodeItem
            objEncode = CmbEncode.SelectedItem
            SerialPort1.Encoding = objEncode.Encode
            CmbEncode.Enabled = False

            '送信ボタンを有効に
            SndButton.Enabled = True

            ' All settings are applied and the combos locked before Open. The catch undoes every
            ' change so the controls match a closed port again.
            Try
                'シリアルポートオープン
                SerialPort1.Open()

                'ボタン制御
                ConnectButton.Text = "切断"
            Catch ex As Exception
                MsgBox(ex.Message)
                '失敗した場合は元に戻す。
                ConnectButton.Text = "接続"
                SndButton.Enabled = False

                cmbBaudRate.Enabled = True
                CmbEncode.Enabled = True
                cmbHandShake.Enabled = True
                CmbParityBit.Enabled = True
                cmbPortName.Enabled = True
                CmbStopBits.Enabled = True
            End Try
        End If

    End Sub

    '送信ボタン　クリック
    Private Sub SndButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Every send uses the command currently selected in CmbCressonCmd.
        Dim Cressen As CressonCmdItem = CmbCressonCmd.SelectedItem
        Dim data As String = ""

        'コマンドコード
        For i As Integer = 0 To Cressen.leng
            ' The loop runs from 0 to leng inclusive, covering every slot the leng setter
            ' allocated. For SPD this gives "SPD" followed by " ".
            data &= Cressen.CmdCode(i)
        Next

        '拡張EN
        If Cressen.Enhance Then data &= TB_CRESSONEN.Text

        '改行コード
        If Ckb_CR.Checked Then data &= vbCr
        ' Example: SPD with EN "100" and both boxes checked sends "SPD 100" followed by CR and LF.
        If Ckb_LF.Checked Then data &= vbLf

        ' Write encodes the text with SerialPort1.Encoding. The text is echoed to SndTextBox only
        ' after Write returns, so a failed send is not shown.
        Try
            'シリアルポート送信
            SerialPort1.Write(data)
            SndTextBox.AppendText(data)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    'データ受信イベント
    Private Delegate Sub Delegate_RcvDataToTextBox(ByVal data As String)

    ''' <summary>
    ''' DataReceived is raised on a thread other than the UI thread.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' The port may already have been closed by the time the event runs, so reading stops here.
        If SerialPort1.IsOpen = False Then Exit Sub

        Try
            ' ReadExisting returns whatever is buffered, decoded with the port's Encoding. One
            ' reply can arrive over several events, and each piece is appended in turn.
            Dim data As String = SerialPort1.ReadExisting()
            ' Controls may only be touched on the UI thread, so the text is marshalled there.
            ' BeginInvoke does not wait for it, as Close on the UI thread may be waiting for this handler.
            Me.BeginInvoke(New Delegate_RcvDataToTextBox(AddressOf RcvDataToTextBox), data)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub RcvDataToTextBox(ByVal data As String)
        ' The Nothing check keeps AppendText from being passed a null string.
        If IsNothing(data) = False Then RcvTextBox.AppendText(data)

    End Sub

    'Cresson cmd 選択処理
    Private Sub CmbCressonCmd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCressonCmd.SelectedIndexChanged
        Dim Cressen As CressonCmdItem
        Cressen = CmbCressonCmd.SelectedItem

        'コメント設定
        Label_CComment.Text = Cressen.CmdComment1
        ' The short comment goes to the label and the longer description to the rich text box.
        RTxtBox_Comment.Text = Cressen.CmdComment2

        '拡張ENをチェック
        TB_CRESSONEN.Visible = Cressen.Enhance

        '前回のENクリア
        TB_CRESSONEN.Text = ""

    End Sub

    Private Sub grpRecv_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpRecv.Enter

    End Sub

    Private Sub SndClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SndClearButton.Click

        ' Only the echo display is cleared; nothing on the port is affected.
        SndTextBox.Clear()
    End Sub

    '受信データ　クリアボタン
    Private Sub RcvClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RcvClearButton.Click

        ' Only the display is cleared; data still buffered in the port is read on the next
        ' DataReceived.
        RcvTextBox.Clear()
    End Sub

    Private Sub TB_CRESSONEN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_CRESSONEN.TextChanged

    End Sub

    'シリアルポート設定
    Private Class BaudRateItem
        ''' <summary>
        ''' Pairs a display label with a baud rate. ToString returns the label, so the combo shows
        ''' it.
        ''' </summary>
        Private m_name As String = ""
        Private m_value As Integer = 0

        Public Property NAME() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

        Public Property BAUDRATE() As Integer
            Get
                Return m_value
            End Get
            Set(ByVal Value As Integer)
                m_value = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_name
        End Function
    End Class

    Private Class HandShakeItem
        Private m_name As String = ""
        ''' <summary>
        ''' Holds the same label/value pair for a Handshake setting.
        ''' </summary>
        Private m_value As Handshake = Handshake.None

        Public Property NAME() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

        Public Property HANDSHAKE() As Handshake
            Get
                Return m_value
            End Get
            Set(ByVal Value As Handshake)
                m_value = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_name
        End Function
    End Class

    Private Class ParityItem
        Private m_name As String = ""
        ''' <summary>
        ''' Holds the same label/value pair for a Parity setting.
        ''' </summary>
        Private m_value As Parity = Parity.None

        Public Property NAME() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

        Public Property PARITY() As Parity
            Get
                Return m_value
            End Get
            Set(ByVal Value As Parity)
                m_value = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_name
        End Function
    End Class

    Private Class StopBitsItem
        Private m_name As String = ""
        ''' <summary>
        ''' This default is always replaced during load, since every item gets a value from
        ''' stopValues.
        ''' </summary>
        Private m_value As StopBits = StopBits.None

        Public Property NAME() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

        Public Property StopBit() As StopBits
            Get
                Return m_value
            End Get
            Set(ByVal Value As StopBits)
                m_value = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_name
        End Function
    End Class

    Private Class EncodeItem
        Private m_name As String = ""
        ''' <summary>
        ''' This Unicode default is always replaced during load by an encoding from encCodes.
        ''' </summary>
        Private m_value As System.Text.Encoding = System.Text.Encoding.Unicode

        Public Property NAME() As String
            Get
                Return m_name
            End Get
            Set(ByVal Value As String)
                m_name = Value
            End Set
        End Property

        Public Property Encode() As System.Text.Encoding
            Get
                Return m_value
            End Get
            Set(ByVal Value As System.Text.Encoding)
                m_value = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_name
        End Function
    End Class

    Private Class CressonCmdItem
        Private c_name As String = ""
        ''' <summary>
        ''' The array stays Nothing until leng is set, so CmdCode cannot be used before that.
        ''' </summary>
        Private c_value() As String
        Private c_enh As Boolean
        Private c_comment1 As String
        Private c_comment2 As String
        Private value_len As Integer

        Public Property NAME() As String
            Get
                Return c_name
            End Get
            Set(ByVal Value As String)
                c_name = Value
            End Set
        End Property

        Public Property leng() As Integer
            Get
                Return value_len
            End Get
            Set(ByVal num As Integer)
                value_len = num
                ' ReDim Preserve keeps the codes already stored when the size changes. An upper
                ' bound of num gives num + 1 slots.
                ReDim Preserve c_value(num)
            End Set
        End Property

        ''' <summary>
        ''' As the Default property, it also lets item(0) stand for item.CmdCode(0). Any index above
        ''' leng throws IndexOutOfRangeException.
        ''' </summary>
        Default Public Property CmdCode(ByVal num As Integer) As String
            Get
                Return c_value(num)
            End Get
            Set(ByVal Value As String)
                c_value(num) = Value
            End Set
        End Property

        Public Property Enhance() As Boolean
            Get
                Return c_enh
            End Get
            Set(ByVal Value As Boolean)
                c_enh = Value
            End Set
        End Property

        Public Property CmdComment1() As String
            Get
                Return c_comment1
            End Get
            Set(ByVal Value As String)
                c_comment1 = Value
            End Set
        End Property

        Public Property CmdComment2() As String
            Get
                Return c_comment2
            End Get
            Set(ByVal Value As String)
                c_comment2 = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Assigning to the function name sets the return value, so the combo shows the command
            ' name.
            ToString = c_name
        End Function
    End Class

End Class
