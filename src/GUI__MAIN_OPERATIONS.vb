' Connects the main form's controls to the SPI link and to the device commands of the actions
' module. At start-up, GUI_Setup_Initialization builds the device vectors and then fills both
' panels. GUI_SPI_INTERFACE_Connect opens the link and, once it is open, creates the device
' interface for the configured chain length. The update methods read combo indexes and checkboxes
' from Frm_GUI_Main_Interface, send them as command arguments, and report the outcome through text
' and background color. The read methods show or return the decoded text built by the actions
' module, and all methods share the form and the device array held in that module.
Option Explicit On

Module GUI__MAIN_OPERATIONS
    ''' <summary>
    ''' Lower and upper limits, in kHz, for the SPI bus clock; the connect method passes its
    ''' frequency straight to the link init without checking it against them.
    ''' </summary>
    Public Const comm_interface_spi_frequency_kHz_Min As Integer = 100
    Public Const comm_interface_spi_frequency_kHz_Max As Integer = 1000
    ''' <summary>
    ''' Passed to the device-interface creation each time the link opens, so with the value 1 the
    ''' interface is built for two chained devices.
    ''' </summary>
    Public Const NCV705x4_devices_in_application As Byte = &H1         '''No. of Devices (max-1) => if 0 -> 1 devices in chain; if 1 -> 2 devices in chain, etc

    ''' <summary>
    ''' Background colors for status boxes. OK marks a connected bus and CHANGE marks the frequency
    ''' box at start-up before any connect. KO marks a failed connect or command, and WHITE resets
    ''' the command-error box.
    ''' </summary>
    Public Property GUI_Object_Txt_Color__OK As Color = Color.Yellow
    Public Property GUI_Object_Txt_Color__CHANGE As Color = Color.Aqua
    Public Property GUI_Object_Txt_Color__KO As Color = Color.Red
    Public Property GUI_Object_Txt_Color__WHITE As Color = Color.White

    Public Const GUI_msgbox_title As String = "EVLANIX - NCV70501 Stepper Motor Driver - SWAS GUI"

    ''--------------------------------------------------------------------------------------------
    ''Setup & Com Methods:
    Public Function GUI_Setup_Initialization() As Byte
        ' Holds &HFF only while set-up runs; once the vector creation and the panel fill both
        ' return, the result is 0, so a normal return always reports success. The vectors are
        ' created before the panel is filled, and the panel fill reads the current and stall
        ' tables from the same actions module.
        GUI_Setup_Initialization = &HFF
        ''===========================
        ''Initialize variables:
        Call APP__ACTIONS_NCV70501.NCV705x4_DEVICE_CREATE_VECTORS()

        ''===========================
        ''Initialize GUI - objects:
        Call GUI_Panel_Objects_Initialize()
        GUI_Setup_Initialization = &H0

    End Function

    Public Function GUI_SPI_INTERFACE_Disconnect() As Byte
        ' Passes the link-close result through unchanged; nothing on the form is reset here, so
        ' the frequency button and box colors keep their connected state.
        GUI_SPI_INTERFACE_Disconnect = PHY__USB_SPI_BOARD_Communication.PHY__USB_SPI_Comm_Close()

    End Function

    ''' <summary>
    ''' Any non-zero init code is treated as no adapter present: the frequency box turns the KO
    ''' color and &amp;HFF is returned. On success the device interface is built, the frequency-set
    ''' button is enabled and the adapter's driver name is shown in a message box.
    ''' </summary>
    Public Function GUI_SPI_INTERFACE_Connect(ByVal SPIfrequency As Integer) As Byte

        Dim err_code As Byte

        ''====================================
        ''Initialize the USB to SPI interface:
        err_code = PHY__USB_SPI_BOARD_Communication.PHY__USB_SPI_Comm_Init(SPIfrequency)
        Select Case err_code

            ' Only code 0 counts as connected; every other code takes the not-found branch.
            Case &H0
                ''-->comm connected
                GUI_SPI_INTERFACE_Connect = APP__ACTIONS_NCV70501.NCV705x4_DEVICE_INTERFACE_Create(NCV705x4_devices_in_application, False)

                Dim USB_to_SPI_device_name As String = PHY__USB_SPI_BOARD_Communication.USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_Name
                With Frm_GUI_Main_Interface
                    .Btn_COMM_SPI_FREQUENCY_SET.Enabled = True
                    .Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__OK
                End With
                MsgBox("USB to SPI Communicator Connected" + vbCrLf + _
                       USB_to_SPI_device_name + ".", _
                       MsgBoxStyle.Information, GUI_msgbox_title)
                ' Callers get 0 whenever the link opens, because the value assigned from the
                ' interface creation above is replaced here and its outcome is not reported.
                GUI_SPI_INTERFACE_Connect = &H0

            Case Else
                ''-->can't find the comm interface
                With Frm_GUI_Main_Interface
                    .Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__KO
                End With
                MsgBox("No USB to SPI Communicator found, please verify plug (re-plug) and push SPI interface connect", MsgBoxStyle.Exclamation, GUI_msgbox_title)

                GUI_SPI_INTERFACE_Connect = &HFF

        End Select

    End Function

    ''=============================================================================================
    ''Panel Objects methods:
    Public Sub GUI_Panel_Objects_Initialize()

        ' Every list is cleared before it is refilled and set to index 0, so running this again
        ' after start-up adds no duplicate items. The write list has five entries (NOP plus four
        ' control registers) and the read list has twelve (NOP, four control, seven status), with
        ' NOP at index 0 in both.
        With Frm_GUI_Main_Interface
            '''===================================================================================
            '''SPI GENERAL COMM CTRL Panel - OBJECTS initializations:
            With .Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST
                .Items.Clear()
                .Items.Add("NOP")
                .Items.Add("CTRL REG 0x01")
                .Items.Add("CTRL REG 0x02")
                .Items.Add("CTRL REG 0x03")
                .Items.Add("CTRL REG 0x04")
                .SelectedIndex = 0
            End With

            ' Display format for typed values; index 0 selects DEC.
            With .Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT
                .Items.Clear()
                .Items.Add("DEC")
                .Items.Add("BIN")
                .Items.Add("HEX")
                .SelectedIndex = 0
            End With

            With .Combobox_SPI_GENERAL_COMM_READ_from_ADDR_LIST
                .Items.Clear()
                .Items.Add("NOP")
                .Items.Add("CTRL_REG 01")
                .Items.Add("CTRL_REG 02")
                .Items.Add("CTRL_REG 03")
                .Items.Add("CTRL_REG 04")
                .Items.Add("STATUS_REG 01")
                .Items.Add("STATUS_REG 02")
                .Items.Add("STATUS_REG 03")
                .Items.Add("STATUS_REG 04")
                .Items.Add("STATUS_REG 05")
                .Items.Add("STATUS_REG 06")
                .Items.Add("STATUS_REG 07")
                .SelectedIndex = 0
            End With

            .Txtbox_SPI_GENERAL_COMM_READ_from_ADDR_NUM.Text = "0"
            .Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_NUM.Text = "0"
            .Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text = ""
            .Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text = ""
            .Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text = ""

            ''-----------------------------------------------------------------------------------
            .Btn_COMM_SPI_FREQUENCY_SET.Enabled = False
            ' The frequency-set button stays disabled and this box keeps the CHANGE color until a
            ' successful connect enables the button and switches the box to the OK color.
            .Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor = GUI_Object_Txt_Color__CHANGE


        End With

        ' The device panel is filled last, after the SPI panel, each time this runs.
        Call GUI__APPLICATION_WINDOW_NCV705x4_INITIALIZE()

    End Sub

    '''==============================================================================================
    '''Application Window - NCV705x4-01 - objects populate:
    Public Sub GUI__APPLICATION_WINDOW_NCV705x4_INITIALIZE()
        ' The item order in each combo is the encoding later sent to the device, because the
        ' update methods pass SelectedIndex straight through as a byte. For example, slope index 2
        ' sends code 10 and step-mode index 5 sends code 101. Inserting or reordering items here
        ' changes what gets written.
        Dim i As Int32

        With Frm_GUI_Main_Interface

            .ComboBox__APP_NCV705x4_EMC_SLOPES.Items.Clear()
            .ComboBox__APP_NCV705x4_EMC_SLOPES.Items.Add("EMC_Slope [00] =  Fast")
            .ComboBox__APP_NCV705x4_EMC_SLOPES.Items.Add("EMC_Slope [01] =   Mid")
            .ComboBox__APP_NCV705x4_EMC_SLOPES.Items.Add("EMC_Slope [10] =  Slow")
            .ComboBox__APP_NCV705x4_EMC_SLOPES.SelectedIndex = 0

            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Clear()
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [000] (def. 1/16)")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [001] (def. 1/8)")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [010] (def. 1/4) ")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [011] (def. 1/2) ")
            ' Codes 100 and 110 still get entries so that each list index stays equal to its 3-bit
            ' code.
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [100] (not used) ")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [101] (def. FS1) ")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [110] (not used) ")
            .ComboBox__APP_NCV705x4_STEP_MODE.Items.Add("SM = [111] (def. FS2) ")
            .ComboBox__APP_NCV705x4_STEP_MODE.SelectedIndex = 0

            .ComboBox__APP_NCV705x4_IHOLD.Items.Clear()
            ' Twelve entries, one for each of indexes 0 to 11 of the current table. Str adds a
            ' leading space for non-negative numbers, so a table value of 250 shows as "IHOLD =
            ' 250 [mA]".
            For i = 0 To 11 Step 1
                .ComboBox__APP_NCV705x4_IHOLD.Items.Add("IHOLD = " + Str(APP__ACTIONS_NCV70501.NCV70501_IHOLD_mA__Array(i)) + " [mA]")
            Next i
            .ComboBox__APP_NCV705x4_IHOLD.SelectedIndex = 0

            .ComboBox__APP_NCV705x4_IRUN.Items.Clear()
            For i = 0 To 11 Step 1
                .ComboBox__APP_NCV705x4_IRUN.Items.Add("IRUN = " + Str(APP__ACTIONS_NCV70501.NCV70501_IRUN_mA__Array(i)) + " [mA]")
            Next i
            .ComboBox__APP_NCV705x4_IRUN.SelectedIndex = 0

            .ComboBox__APP_NCV705x4_STALL_THRESHOLD.Items.Clear()
            ' Index 0 is the disabled entry, and indexes 1 to 15 come from rows 1 to 15, column 0,
            ' of the threshold table. The combo index therefore equals the table row, and row 0 is
            ' never listed.
            .ComboBox__APP_NCV705x4_STALL_THRESHOLD.Items.Add("AUTO-STALL DISABLED")
            For i = 1 To 15 Step 1
                .ComboBox__APP_NCV705x4_STALL_THRESHOLD.Items.Add("STALL THRES = " + Str(APP__ACTIONS_NCV70501.NCV70501_STALL_THRESHOLD_SETTINGS_Array(i, 0)) + " [V]")
            Next i
            .ComboBox__APP_NCV705x4_STALL_THRESHOLD.SelectedIndex = 0

            .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = ""
            .TxtBox__APP_NCV705x4_PWM_X.Text = ""
            .TxtBox__APP_NCV705x4_PWM_Y.Text = ""


            ' The run/hold polarity checkbox read by the motion update is not reset here and keeps
            ' its current state.
            .CheckBox__APP_NCV705x4_DIAGEN.Checked = False
            .CheckBox__APP_NCV705x4_DIR_POLARITY.Checked = False
            .CheckBox__APP_NCV705x4_NXT_PULSE.Checked = False


            .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text = ""
            .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_03.Text = ""
            .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_04.Text = ""

        End With

    End Sub

    '''=============================================================================================
    '''Application Window - NCV705x4-01 - DEVICE OPERATION METHODS:
    '''------------------------------------------------------------------------------------------
    Public Sub GUI__APPLICATION_WINDOW_NCV70501_READ_MSP_POSITION_RHBpin()

        ' Reads the position and RHB pin state in one command; with the pin high and position 120
        ' the box shows "RHBpin = 1 ; MSP = 120 (dec)". Any non-zero result replaces the text with
        ' a fixed error message. The two parity flags are filled by the call but are not shown.
        Dim err_code As Byte
        Dim txt_temp As String = ""
        Dim Position_MSP As Integer
        Dim Position_RHBpin As Boolean
        Dim parity_error_flag As Boolean = False
        Dim parity_bit_high_flag As Boolean = False

        err_code = APP__ACTIONS_NCV70501.NCV70501_APP_CMD__READ_MSP_POSITION_RHBpin(Position_MSP, Position_RHBpin, parity_error_flag, parity_bit_high_flag)

        With Frm_GUI_Main_Interface

            If err_code = &H0 Then
                If Position_RHBpin = True Then
                    txt_temp = "RHBpin = 1 "
                Else
                    txt_temp = "RHBpin = 0 "
                End If
                txt_temp = txt_temp + "; MSP = " + CStr(Position_MSP) + " (dec)"

                .TxtBox__APP_NCV705x4_POSITION_MSP_VALUE.Text = txt_temp
            Else
                .TxtBox__APP_NCV705x4_POSITION_MSP_VALUE.Text = "MSP/RHBpin Read Error"
            End If

        End With

    End Sub

    '''------------------------------------------------------------------------------------------
    Public Sub GUI__APPLICATION_WINDOW_NCV705x4_UPDATE_IRUN_IHOLD_CURRENT_LEVELS()

        ' Sends only the hold and run current indexes. Both combos must have a selection, because
        ' CByte of a SelectedIndex of -1 throws an OverflowException. The command-error box is
        ' cleared to white on 0 and set to the KO color otherwise.
        Dim err_code As Byte = &H0

        With Frm_GUI_Main_Interface
            err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__WRITE_IHOLD_IRUN(CByte(.ComboBox__APP_NCV705x4_IHOLD.SelectedIndex), _
                                                                                CByte(.ComboBox__APP_NCV705x4_IRUN.SelectedIndex))
            If err_code = &H0 Then
                .TxtBox__APP_NCV705x4_COMM_ERROR.Text = ""
                .TxtBox__APP_NCV705x4_COMM_ERROR.BackColor = GUI_Object_Txt_Color__WHITE
            Else
                .TxtBox__APP_NCV705x4_COMM_ERROR.Text = "Last CMD Error"
                .TxtBox__APP_NCV705x4_COMM_ERROR.BackColor = GUI_Object_Txt_Color__KO
            End If
        End With

    End Sub

    '''------------------------------------------------------------------------------------------
    Public Sub GUI__APPLICATION_WINDOW_NCV70501_UPDATE_MOTION_PARAMETERS(ByVal MotorEnabledOption As Boolean, ByVal SleepOption As Boolean)

        ' Writes three command groups in a fixed order: currents, then modes, then motor
        ' parameters. Every group is sent even if an earlier one fails. MotorEnabledOption becomes
        ' the enable argument and SleepOption goes with the mode write, while all other values
        ' come from the form.
        Dim err_code As Byte = &H0
        Dim err_code_app_cmd As Byte = &H0

        With Frm_GUI_Main_Interface
            ''------------------------------------------------------------
            ''Update IHOLD, IRUN:
            Dim ihld_index As Byte = CByte(.ComboBox__APP_NCV705x4_IHOLD.SelectedIndex)
            Dim irun_index As Byte = CByte(.ComboBox__APP_NCV705x4_IRUN.SelectedIndex)
            err_code_app_cmd = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__WRITE_IHOLD_IRUN(ihld_index, irun_index)
            ' err_code starts at 0, so this sum is just the first command's code. Later codes are
            ' merged with Or, so any non-zero result turns the box red, but &H01 Or &H02 gives
            ' &H03 and no longer tells which group failed.
            err_code = CByte(err_code + err_code_app_cmd)


            ''------------------------------------------------------------
            ''Update STEP_MODE, EMC_SLOPES, SLOPEN, DIAGEN:
            Dim CTRL__STEP_MODE_sel_index As Byte = CByte(.ComboBox__APP_NCV705x4_STEP_MODE.SelectedIndex)
            Dim CTRL__EMC_SLOPES_sel_index As Byte = CByte(.ComboBox__APP_NCV705x4_EMC_SLOPES.SelectedIndex)
            Dim CTRL__DIAGEN_sel_index As Boolean = .CheckBox__APP_NCV705x4_DIAGEN.Checked
            err_code_app_cmd = APP__ACTIONS_NCV70501.NCV70501_APP_CMD__WRITE_MODES(CTRL__STEP_MODE_sel_index, CTRL__EMC_SLOPES_sel_index, SleepOption, CTRL__DIAGEN_sel_index)
            err_code = err_code Or err_code_app_cmd


            ''------------------------------------------------------------
            ''Update DIR_POLARITY, RUN_HOLD_POLARITY, NXT, EN, AND STALL_THRESHOLD sel_index:
            Dim CTRL__DIR_POLARITY_sel_index As Boolean = .CheckBox__APP_NCV705x4_DIR_POLARITY.Checked
            Dim CTRL__RUN_HOLD_POLARITY_sel_index As Boolean = .CheckBox__APP_NCV705x4_RUN_HOLD_POLARITY.Checked
            Dim CTRL__NXT_sel_index As Boolean = .CheckBox__APP_NCV705x4_NXT_PULSE.Checked
            Dim CTRL__EN_sel_index As Boolean = MotorEnabledOption
            ' Index 0 is the auto-stall disabled entry, so that selection sends 0.
            Dim CTRL__STALL_THRESHOLD_sel_index As Byte = CByte(.ComboBox__APP_NCV705x4_STALL_THRESHOLD.SelectedIndex)
            err_code_app_cmd = APP__ACTIONS_NCV70501.NCV70501_APP_CMD__WRITE_MOTOR_PARAMS(CTRL__DIR_POLARITY_sel_index, CTRL__RUN_HOLD_POLARITY_sel_index, _
                                                                                          CTRL__NXT_sel_index, _
                                                                                          CTRL__EN_sel_index, CTRL__STALL_THRESHOLD_sel_index)
            err_code = err_code Or err_code_app_cmd


            ''------------------------------------------------------------
            If err_code = &H0 Then
                .TxtBox__APP_NCV705x4_COMM_ERROR.Text = ""
                .TxtBox__APP_NCV705x4_COMM_ERROR.BackColor = GUI_Object_Txt_Color__WHITE
            Else
                .TxtBox__APP_NCV705x4_COMM_ERROR.Text = "Last CMD Error"
                .TxtBox__APP_NCV705x4_COMM_ERROR.BackColor = GUI_Object_Txt_Color__KO
            End If

        End With

    End Sub

    '''------------------------------------------------------------------------------------------
    Public Sub GUI__APPLICATION_WINDOW_NCV70501_UPDATE_BEMF_PWM_UV_ALL()

        ' Only the stall timeout is written here, clamped to the byte range 0 to 255.
        Dim i As Byte = &H0
        Dim err_code As Byte
        Dim err_code_app_cmd As Byte = &H0

        With Frm_GUI_Main_Interface

            ''-------------------------------------------------------------------------------------
            ''Set the STALL TIMEOUT initial value:
            '''Covert & Initializations:

            If .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = "" Then
                ' An empty box sends a timeout of 0.
                .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = "0"
            End If

            ''Check TxtBox__APP_NCV705x4_STALL_TIMEOUT value
            Dim temp_String As String = .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text
            Dim temp_val_Integer As Long
            ' Numeric text is clamped and the box is rewritten only when clamping happens: "300"
            ' becomes 255 and "-5" becomes 0. Text such as "12.7" rounds through CLng to 13 and
            ' leaves the box unchanged. Non-numeric text such as "abc" is replaced by 255, and
            ' because Str adds a leading space the box then shows " 255".
            If IsNumeric(temp_String) = True Then
                temp_val_Integer = CLng(Val(temp_String))
                If temp_val_Integer > &HFFI Then
                    temp_val_Integer = &HFFI
                    .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = Str(temp_val_Integer)
                End If
                If temp_val_Integer < &H0 Then
                    temp_val_Integer = &H0
                    .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = Str(temp_val_Integer)
                End If
            Else
                temp_val_Integer = &HFFI
                .TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = Str(temp_val_Integer)
            End If

            ' After clamping, the value always lies in 0 to 255, so CByte cannot overflow here.
            err_code_app_cmd = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__WRITE_STALL_TIMEOUT(CByte(temp_val_Integer))
            err_code = CByte(err_code + err_code_app_cmd)

        End With

    End Sub

    '''------------------------------------------------------------------------------------------
    Public Sub GUI__APPLICATION_WINDOW_NCV70501_DIAGNOSTICS_READ_ALL()


        ' Runs the read-all command and retries it once if it returns non-zero. Only when the
        ' retry also fails does the first box show "Read error", and boxes 03 and 04 keep their
        ' previous text. On success, each register value is passed to the decoder together with
        ' its own address.
        Dim err_code As Byte = &H0
        Dim err_code_app_cmd As Byte = &H0
        Dim info_txt As String

        err_code_app_cmd = APP__ACTIONS_NCV70501.NCV70501_APP_CMD__DIAGNOSTICS_READ_ALL()

        If err_code_app_cmd <> &H0 Then
            err_code_app_cmd = APP__ACTIONS_NCV70501.NCV70501_APP_CMD__DIAGNOSTICS_READ_ALL()
        End If

        With Frm_GUI_Main_Interface

            If err_code_app_cmd <> &H0 Then
                .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text = "Read error"
            Else
                Dim temp_reg_val As Int32
                ''-----------------------
                ''Diagnostic R01: - DIAG_01: STATUS_GENERAL_ERR
                temp_reg_val = APP__ACTIONS_NCV70501.NCV705x4(0).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_05__STATUS_GENERAL_ERRORS.REG_Val
                ' Only device 0 is read here.
                info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val, NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS)
                .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text = info_txt

                ''---------------------------
                ''Diagnostic R04: - DIAG_03: STATUS_OPEN_SHORTS_X
                temp_reg_val = APP__ACTIONS_NCV70501.NCV705x4(0).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_10__STATUS_OPEN_SHORTS_X.REG_Val
                info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val, NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X)
                .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_03.Text = info_txt

                ''---------------------------
                ''Diagnostic R05: - DIAG_04: STATUS_OPEN_SHORTS_Y
                temp_reg_val = APP__ACTIONS_NCV70501.NCV705x4(0).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_11__STATUS_OPEN_SHORTS_Y.REG_Val
                info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val, NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y)
                .TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_04.Text = info_txt

            End If


        End With

    End Sub

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_01(Optional ByVal DeviceID As Byte = 0) As String

        ' Reads the general-errors register and returns its decoded text. DeviceID goes only to
        ' the decoder, because the read call itself takes no device argument.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""

        Dim temp_reg_val_byte As Byte
        Dim temp_reg_val As Int32

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_01(temp_reg_val, temp_reg_val_byte)
        If err_code = &H0 Then
            ' This decodes the byte output, not the Int32 one. On a read error the result is empty
            ' text.
            info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val_byte, NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS, , DeviceID)
        End If

        GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_01 = info_txt

    End Function

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_03(Optional ByVal DeviceID As Byte = 0) As String

        ' Follows the same steps as the general-errors reader, for the OPEN_SHORTS_X address; here
        ' too DeviceID reaches only the decoder.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""

        Dim temp_reg_val_byte As Byte
        Dim temp_reg_val As Int32

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_03(temp_reg_val, temp_reg_val_byte)
        If err_code = &H0 Then
            ' On a read error the result is empty text.
            info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val_byte, NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X, , DeviceID)
        End If

        GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_03 = info_txt

    End Function

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_04(Optional ByVal DeviceID As Byte = 0) As String

        ' Follows the same steps as the general-errors reader, for the OPEN_SHORTS_Y address;
        ' DeviceID again reaches only the decoder.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""

        Dim temp_reg_val_byte As Byte
        Dim temp_reg_val As Int32

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_READ_DIAG_04(temp_reg_val, temp_reg_val_byte)
        If err_code = &H0 Then
            ' On a read error the result is empty text.
            info_txt = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(temp_reg_val_byte, NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y, , DeviceID)
        End If


        GUI__APPLICATION_WINDOW_NCV705x4_DIAGNOSTICS_READ_DIAG_04 = info_txt

    End Function

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV70501_READ_BEMF_DIRpin(Optional ByVal DeviceID As Byte = 0) As String

        ' Reads back-EMF and the DIR pin with gain reading enabled and returns the text the
        ' actions module builds. A non-zero result gives an empty string. The raw value and
        ' low-byte outputs are filled but not used here.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""

        Dim temp_BEMF As Int32 = &H0    ''INIT variable
        Dim temp_low_byte As Byte = &H0      ''INIT variable
        Dim read_gain_option As Boolean = True

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__READ_BEMF_DIRpin(temp_BEMF, temp_low_byte, read_gain_option, info_txt, , DeviceID)

        If err_code = &H0 Then
            GUI__APPLICATION_WINDOW_NCV70501_READ_BEMF_DIRpin = info_txt
        Else
            GUI__APPLICATION_WINDOW_NCV70501_READ_BEMF_DIRpin = ""
        End If

    End Function

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_X_VALUE(Optional ByVal DeviceID As Byte = 0)

        ' Declared without a return type, so under VB rules it returns Object. Callers receive the
        ' String assigned below, or an empty string on a non-zero result.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""
        Dim temp_PWMx As Int32 = &H0
        Dim temp_low_byte As Byte = &H0

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__READ_PWM_X_VALUE(temp_PWMx, temp_low_byte, info_txt, DeviceID)

        If err_code = &H0 Then
            GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_X_VALUE = info_txt
        Else
            GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_X_VALUE = ""
        End If

    End Function

    '''------------------------------------------------------------------------------------------
    Public Function GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_Y_VALUE(Optional ByVal DeviceID As Byte = 0)

        ' Mirrors the X reader for PWM Y, with the same Object return and the same empty text on
        ' error.
        Dim err_code As Byte = &H0
        Dim info_txt As String = ""
        Dim temp_PWMy As Int32 = &H0
        Dim temp_low_byte As Byte = &H0

        err_code = APP__ACTIONS_NCV70501.NCV705x4_APP_CMD__READ_PWM_Y_VALUE(temp_PWMy, temp_low_byte, info_txt, DeviceID)

        If err_code = &H0 Then
            GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_Y_VALUE = info_txt
        Else
            GUI__APPLICATION_WINDOW_NCV705x4_READ_PWM_Y_VALUE = ""
        End If

    End Function

    '''=============================================================================================
    '''DEBUG WINDOW Method:
    Public Function GUI_DEBUG_Procedure_01() As Byte
        ' Fills test_1 with 2^i for i from 0 to 3, giving 1, 2, 4 and 8. It then rebuilds the
        ' device interface with 3, which under the chain-length rule means four devices. err_code
        ' is never changed, so the function returns 0 whatever the re-creation returns.
        Dim err_code As Byte = &H0
        Dim i As Integer
        Dim new_number_of_devices As Byte
        Dim test_2 As Byte

        Dim test_1(3) As Integer
        For i = 0 To 3
            test_1(i) = CInt((2 ^ i))
        Next i

        new_number_of_devices = &H3  ''New number of devices in chain
        test_2 = APP__ACTIONS_NCV70501.NCV705x4_DEVICE_INTERFACE_Create(new_number_of_devices, False)  ''Create New Device Interface

        GUI_DEBUG_Procedure_01 = err_code

    End Function

End Module
