''' <summary>
''' Main window of a desktop tool that drives a stepper motor driver chip through a USB-to-SPI
''' board: it turns button clicks into bus and register calls and shows the results. Load runs the
''' shared setup before anything else. The connect and set-frequency buttons clamp the typed bus
''' frequency, then open or retune the link. The register read and write handlers take an address
''' either from a list index or from a typed number clamped to 0..17, and all of them fill the same
''' decimal, hex and binary readout boxes, or an error code. Application buttons pass their work to
''' module procedures, and closing disconnects the board once the user confirms.
''' </summary>
Public Class Frm_GUI_Main_Interface

    Private Enum Combobox_SPI_GENERAL_COMM_ADDR_FORMAT_Type As Byte
        Dec = 0
        Bin = 1
        Hex = 2
    End Enum

    ''' <summary>
    ''' The shared setup runs before the tooltip is attached. The tooltip tells the user that the
    ''' stall timeout box takes 0..255, with 0 turning the timeout off.
    ''' </summary>
    Private Sub Frm_GUI_Main_Interface_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TT_01 As ToolTip

        Call GUI__MAIN_OPERATIONS.GUI_Setup_Initialization()

        TT_01 = New ToolTip
        TT_01.SetToolTip(TxtBox__APP_NCV705x4_STALL_TIMEOUT, "Please enter here a value between '0' (= stall timeout disabled) and '255'")
        TT_01.ToolTipTitle = "NCV70501 SWAS HELP: STALL TIMEOUT"
        ' ShowAlways lets the tooltip appear even while the form is not the active window.
        TT_01.ShowAlways = True

    End Sub
    ''' <summary>
    ''' The board is disconnected only after the user confirms; a failed disconnect is reported but
    ''' does not stop the close.
    ''' </summary>
    Private Sub Frm_GUI_Main_Interface_FormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim R_Byte As Byte
        Dim MSGResult As MsgBoxResult

        MSGResult = MsgBox("Do you really want to close the application?", MsgBoxStyle.OkCancel, "SAMPLECHIP INC - NCV70501 Stepper Motor Driver - SWAS GUI")
        ' The interface is only disconnected when the user answers OK; Cancel keeps the window open.
        If MSGResult = MsgBoxResult.Ok Then
            Btn_COMM_SPI_FREQUENCY_SET.Enabled = False
            R_Byte = GUI_SPI_INTERFACE_Disconnect()       'Disconnect USB to SPI BOARD interface
            ' A non-zero return means the disconnect failed. Only a message is shown, because
            ' e.Cancel stays unset and the window still closes.
            If R_Byte <> 0 Then         'Check USB error
                MsgBox("USB to SPI Closing error when shutting down GUI", MsgBoxStyle.Information, "SAMPLECHIP INC - NCV70501 Stepper Motor Driver - SWAS GUI")
            End If
        Else
            ' Setting Cancel aborts the close, so the board stays connected and the form stays
            ' open.
            e.Cancel = True
        End If
    End Sub

    Private Sub Btn_SPI_INTERFACE_CONNECT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SPI_INTERFACE_CONNECT.Click
        Dim SPI_Frequency_kHz As Integer

        ' Val reads only the leading number, so "300 [kHz]" gives 300 and text with no number
        ' gives 0.
        SPI_Frequency_kHz = Val(Txt_COMM_INTERFACE_BUS_FREQUENCY.Text)
        ' The frequency is clamped to the Min..Max constants, so an empty or too-low entry
        ' connects at Min and a too-high one at Max.
        If SPI_Frequency_kHz < comm_interface_spi_frequency_kHz_Min Then SPI_Frequency_kHz = comm_interface_spi_frequency_kHz_Min
        If SPI_Frequency_kHz > comm_interface_spi_frequency_kHz_Max Then SPI_Frequency_kHz = comm_interface_spi_frequency_kHz_Max
        ' Str puts a leading space before non-negative numbers, so 300 shows as " 300 [kHz]".
        ' Writing the text also fires TextChanged, which gives the box the change colour; this
        ' handler does not reset it.
        Txt_COMM_INTERFACE_BUS_FREQUENCY.Text = Str(SPI_Frequency_kHz) + " [kHz]"

        ' The return value of the connect call is not checked here, so a failed connect leaves no
        ' mark on the form.
        Call GUI_SPI_INTERFACE_Connect(SPI_Frequency_kHz)      'SPI USB board connect (at BUS frequency imposed)
    End Sub

    Private Sub Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST.Click
        Dim RegisterAddress As Integer
        Dim RegisterData As Integer
        Dim ReadBackData As Integer
        Dim ReadBackErr As Byte

        ' The list position is used directly as the register address, so the list order must match
        ' register numbers. With nothing selected, SelectedIndex is -1 and that value is passed
        ' on.
        RegisterAddress = Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST.SelectedIndex

        ' The text is converted in the format picked in the format list, and And &HFF keeps only
        ' the low byte. For example, 421 (0x1A5) becomes 165 (0xA5).
        RegisterData = (CONV_TxtToByte(Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text, Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex) And &HFF)

        ' ReadBackData is set nowhere else here, so the echo shows whatever this call leaves in
        ' it.
        ReadBackErr = NCV705x4_WRITE_REG(RegisterAddress, RegisterData, 0, 0, ReadBackData)

        ' The echo is shown only when the checkbox is ticked; otherwise both the echoed value and
        ' any error code are dropped silently.
        If CheckBox_SPI_BUS_ECHO_OPTION.Checked = True Then
            If ReadBackErr = 0 Then
                Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = CStr(ReadBackData) + "  (dec)"
                ' Write echoes show two hex digits with no prefix, while the read handlers show
                ' four digits with "0x".
                Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = CHex(ReadBackData, 2) + "  (hex)"
                Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = CBin(ReadBackData, 16) + "  (bin)"
            Else
                Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = "ERR = " + Str(ReadBackErr)
                Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "ERR = " + Str(ReadBackErr)
                Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = "ERR = " + Str(ReadBackErr)
            End If
        End If
    End Sub

    Private Sub Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_NUMBER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_NUMBER.Click
        Dim RegisterAddress As Integer
        Dim RegisterData As Integer
        Dim ReadBackData As Integer
        Dim ReadBackErr As Byte

        ' Val followed by CInt rounds to the nearest whole number, with halves going to the even
        ' neighbour, so "3.7" gives 4 and "2.5" gives 2.
        RegisterAddress = CInt(Val(Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_NUM.Text))          'Get value from Textbox control

        If RegisterAddress < 0 Then RegisterAddress = 0       'Limit value
        ' The address is limited to 0..17, and the clamped value is written back so the box shows
        ' the address that was really used.
        If RegisterAddress > 17 Then RegisterAddress = 17     'Limit value
        Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_NUM.Text = CStr(RegisterAddress)

        ' The data comes from the same data box and format list as the list-based write, so both
        ' write buttons share one data entry.
        RegisterData = (CONV_TxtToByte(Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text, Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex) And &HFF)

        ReadBackErr = NCV705x4_WRITE_REG(RegisterAddress, RegisterData, 0, 0, ReadBackData)

        If CheckBox_SPI_BUS_ECHO_OPTION.Checked = True Then
            If ReadBackErr = 0 Then
                Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = CStr(ReadBackData) + "  (dec)"
                Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = CHex(ReadBackData, 2) + "  (hex)"
                Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = CBin(ReadBackData, 16) + "  (bin)"
            Else
                Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = "ERR = " + Str(ReadBackErr)
                Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "ERR = " + Str(ReadBackErr)
                Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = "ERR = " + Str(ReadBackErr)
            End If
        End If
    End Sub

    Private Sub Txt_COMM_INTERFACE_BUS_FREQUENCY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_COMM_INTERFACE_BUS_FREQUENCY.TextChanged
        ' Any edit marks the box as changed until the set button recolours it. The program's own
        ' writes to the text fire this handler as well.
        Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__CHANGE
    End Sub

    Private Sub Btn_DEBUG_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DEBUG_01.Click
        Call GUI_DEBUG_Procedure_01()
    End Sub

    Private Sub Btn_COMM_SPI_FREQUENCY_SET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_COMM_SPI_FREQUENCY_SET.Click
        Dim SPI_Frequency_kHz As Integer
        Dim ReadBackError As Byte

        SPI_Frequency_kHz = Val(Txt_COMM_INTERFACE_BUS_FREQUENCY.Text)

        If SPI_Frequency_kHz < comm_interface_spi_frequency_kHz_Min Then SPI_Frequency_kHz = comm_interface_spi_frequency_kHz_Min
        If SPI_Frequency_kHz > comm_interface_spi_frequency_kHz_Max Then SPI_Frequency_kHz = comm_interface_spi_frequency_kHz_Max
        ' This assignment sets the change colour through TextChanged, and the lines below then
        ' replace it with the OK or KO colour.
        Txt_COMM_INTERFACE_BUS_FREQUENCY.Text = Str(SPI_Frequency_kHz) + " [kHz]"

        ' A zero return means the new frequency was applied; any other value leaves the box in the
        ' KO colour.
        ReadBackError = PHY__USB_SPI_Comm_Frequency_Change(SPI_Frequency_kHz)

        If ReadBackError = 0 Then
            Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__OK
        Else
            Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__KO
        End If

    End Sub

    Private Sub Btn_SPI_GENERAL_COMM_READ_from_ADDR_LIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SPI_GENERAL_COMM_READ_from_ADDR_LIST.Click
        Dim RegisterAddress As Integer
        Dim RegisterData As Integer
        Dim ErrorStat As Byte
        ' The high and low bytes start at 0 and are passed to the read call, but this handler does
        ' not use them afterwards.
        Dim ReadBackHighByte As Byte = 0
        Dim ReadBackLowByte As Byte = 0

        RegisterAddress = Combobox_SPI_GENERAL_COMM_READ_from_ADDR_LIST.SelectedIndex         'Get combobox selection

        ' Unlike the write handlers, a read always updates the readout boxes, whether the echo
        ' option is ticked or not.
        ErrorStat = NCV70501_READ_REG(RegisterAddress, RegisterData, 0, ReadBackHighByte, ReadBackLowByte)

        If ErrorStat = 0 Then
            Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = CStr(RegisterData) + "  (dec)"
            ' The value is shown as 16 bits, as four hex digits and sixteen binary digits. For
            ' example, 300 shows as "0x012C" and "0000000100101100".
            Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "0x" + CHex(RegisterData, 4) + "  (hex)"
            Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = CBin(RegisterData, 16) + "  (bin)"
        Else
            Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = "ERR = " + Str(ErrorStat)
            Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "ERR = " + Str(ErrorStat)
            Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = "ERR = " + Str(ErrorStat)
        End If
    End Sub

    Private Sub Btn_SPI_GENERAL_COMM_READ_from_ADDR_NUMBER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SPI_GENERAL_COMM_READ_from_ADDR_NUMBER.Click
        Dim RegisterAddress As Integer
        Dim RegisterData As Integer
        Dim ErrorStat As Byte
        Dim ReadBackHighByte As Byte = 0
        Dim ReadBackLowByte As Byte = 0

        RegisterAddress = CInt(Val(Txtbox_SPI_GENERAL_COMM_READ_from_ADDR_NUM.Text))          'Get value from Textbox control

        If RegisterAddress < 0 Then RegisterAddress = 0       'Limit value
        ' The same 0..17 clamp and write-back are used as for the numbered write, so out-of-range
        ' entries read register 0 or 17.
        If RegisterAddress > 17 Then RegisterAddress = 17     'Limit value
        Txtbox_SPI_GENERAL_COMM_READ_from_ADDR_NUM.Text = CStr(RegisterAddress)

        ErrorStat = NCV70501_READ_REG(RegisterAddress, RegisterData, 0, ReadBackHighByte, ReadBackLowByte)

        If ErrorStat = 0 Then
            Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = CStr(RegisterData) + "  (dec)"
            Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "0x" + CHex(RegisterData, 4) + "  (hex)"
            Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = CBin(RegisterData, 16) + "  (bin)"
        Else
            Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = "ERR = " + Str(ErrorStat)
            Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = "ERR = " + Str(ErrorStat)
            Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = "ERR = " + Str(ErrorStat)
        End If
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_MSP_POSITION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_MSP_POSITION.Click
        Call GUI__APPLICATION_WINDOW_NCV70501_READ_MSP_POSITION_RHBpin()
    End Sub

    Private Sub Btn__APP_NCV705x4_UPDATE_IRUN_IHOLD_CURRENT_LEVELS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_UPDATE_IRUN_IHOLD_CURRENT_LEVELS.Click
        Call GUI__APPLICATION_WINDOW_NCV705x4_UPDATE_IRUN_IHOLD_CURRENT_LEVELS()
    End Sub

    Private Sub Btn__APP_NCV705x4_UPDATE_n_ENABLE_MOTOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_UPDATE_n_ENABLE_MOTOR.Click
        ' The two flags select the mode: (True, False) enables the motor, (False, False) disables
        ' it and (False, True) puts the driver to sleep.
        Call GUI__APPLICATION_WINDOW_NCV70501_UPDATE_MOTION_PARAMETERS(True, False)
    End Sub

    Private Sub Btn__APP_NCV705x4_UPDATE_n_DISABLE_MOTOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_UPDATE_n_DISABLE_MOTOR.Click
        Call GUI__APPLICATION_WINDOW_NCV70501_UPDATE_MOTION_PARAMETERS(False, False)
    End Sub

    Private Sub Btn__APP_NCV705x4_SLEEP_MODE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_SLEEP_MODE.Click
        Call GUI__APPLICATION_WINDOW_NCV70501_UPDATE_MOTION_PARAMETERS(False, True)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_DIAGNOSTICS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_DIAGNOSTICS.Click
        Call GUI__APPLICATION_WINDOW_NCV70501_DIAGNOSTICS_READ_ALL()
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_01.Click
        ' Each diagnostic reader is called with 0 and returns text, which goes straight into its
        ' own box.
        TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text = GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_01(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_03.Click
        TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_03.Text = GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_03(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_04.Click
        TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_04.Text = GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_04(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_BEMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_BEMF.Click
        ' The BEMF and PWM readers work the same way, each with argument 0 and a text result for
        ' its box.
        TxtBox__APP_NCV705x4_BEMF_VALUE.Text = GUI__APPLICATION_WINDOW_NCV70501_READ_BEMF_DIRpin(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_PWM_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_PWM_X.Click
        TxtBox__APP_NCV705x4_PWM_X.Text = GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_X_VALUE(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_READ_PWM_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_READ_PWM_Y.Click
        TxtBox__APP_NCV705x4_PWM_Y.Text = GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_Y_VALUE(0)
    End Sub

    Private Sub Btn__APP_NCV705x4_UPDATE_BEMF_PWM_UV_ALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn__APP_NCV705x4_UPDATE_BEMF_PWM_UV_ALL.Click
        Call GUI__APPLICATION_WINDOW_NCV70501_UPDATE_BEMF_PWM_UV_ALL()
    End Sub
End Class
