Imports System.Drawing
Imports Xunit

''' <summary>
''' One test per job of the program, driven through the main form where no message box stands in
''' the way, with the stand-in adapter behind it.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Start_LoadFillsTheListsAndDisablesSetFrequency()
        ' MainForm shows the form, which runs its Load handler. The list counts and entries
        ' checked below are what Load fills in before any adapter is connected.
        Dim Form = MainForm()
        Assert.Equal(5, Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST.Items.Count)
        Assert.Equal(12, Form.Combobox_SPI_GENERAL_COMM_READ_from_ADDR_LIST.Items.Count)
        Assert.Equal(New Object() {"DEC", "BIN", "HEX"}, Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.Items.Cast(Of Object).ToArray())
        Assert.Equal("IHOLD =  0 [mA]", Form.ComboBox__APP_NCV705x4_IHOLD.Items(0))
        Assert.Equal("IRUN =  300 [mA]", Form.ComboBox__APP_NCV705x4_IRUN.Items(11))
        Assert.Equal(8, Form.ComboBox__APP_NCV705x4_STEP_MODE.Items.Count)
        Assert.Equal(3, Form.ComboBox__APP_NCV705x4_EMC_SLOPES.Items.Count)
        Assert.Equal("STALL THRES =  3 [V]", Form.ComboBox__APP_NCV705x4_STALL_THRESHOLD.Items(15))
        ' The frequency button starts disabled. The frequency test still reaches its handler,
        ' because Click raises OnClick directly and OnClick does not look at Enabled.
        Assert.False(Form.Btn_COMM_SPI_FREQUENCY_SET.Enabled)
    End Sub

    <Fact>
    Public Sub Connect_ClampsTheFrequencyAndCreatesTheDevices()
        ' USB_SPI_Interface is shared module state. Clearing it makes the assertions below see the
        ' driver this init builds, not one left by an earlier test.
        USB_SPI_Interface = Nothing
        ' Asking for 5000 stores 1000, so the init clamps the baud rate down to 1000.
        Assert.Equal(0, PHY__USB_SPI_Comm_Init(5000))
        Assert.True(USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_IsConnected)
        Assert.Equal(1000, USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.BaudRate)
        ' Creating the devices returns 0 and fills slot 0 of NCV705x4. Later tests read the memory
        ' map from that slot.
        Assert.Equal(0, NCV705x4_DEVICE_INTERFACE_Create(NCV705x4_devices_in_application, False))
        Assert.NotNull(NCV705x4(0))
    End Sub

    <Fact>
    Public Sub SetFrequency_YellowOnSuccessRedWhenDisconnected()
        Dim Form = MainForm()
        Connect()
        ' 50 lies under the floor, so the handler rewrites the box as the clamped 100 with a
        ' leading space and colours it yellow.
        Form.Txt_COMM_INTERFACE_BUS_FREQUENCY.Text = "50"
        Click(Form.Btn_COMM_SPI_FREQUENCY_SET)
        Assert.Equal(" 100 [kHz]", Form.Txt_COMM_INTERFACE_BUS_FREQUENCY.Text)
        Assert.Equal(Color.Yellow, Form.Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor)

        ' With the driver down, the same click turns the box red. The text is not checked here.
        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn_COMM_SPI_FREQUENCY_SET)
        Assert.Equal(Color.Red, Form.Txt_COMM_INTERFACE_BUS_FREQUENCY.BackColor)
    End Sub

    <Fact>
    Public Sub WriteRegister_InEachFormatWithBusEcho()
        Dim Form = MainForm()
        Connect()
        ' With the echo option on, the readouts show the answer to the write's own frame, which
        ' AmisEcuSimMkII returns as the byte just stored.
        Form.CheckBox_SPI_BUS_ECHO_OPTION.Checked = True

        ' List index 2 writes register 2 and format index 1 is BIN, so "00111010" is 0x3A = 58.
        Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST.SelectedIndex = 2
        Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex = 1
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text = "00111010"
        Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST)
        ' The write readout shows hex without prefix or padding, while binary is padded to 16
        ' digits.
        Assert.Equal("58  (dec)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)
        Assert.Equal("3A  (hex)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text)
        Assert.Equal("0000000000111010  (bin)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text)

        ' HEX "A5" sent to register number 3 echoes 165.
        Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex = 2
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text = "A5"
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_NUM.Text = "3"
        Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_NUMBER)
        Assert.Equal("165  (dec)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)

        ' The echo of DEC "200" to register 4 is not checked. The reads below cover all three
        ' writes through the read path.
        Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex = 0
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text = "200"
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_NUM.Text = "4"
        Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_NUMBER)
        Assert.Equal(&H3A, ReadRegister(2))
        Assert.Equal(&HA5, ReadRegister(3))
        Assert.Equal(200, ReadRegister(4))

        ' "G1" is not hex. A message box opens, AnswerMessageBox presses its OK, and the echo then
        ' reads 0.
        Form.Combobox_SPI_GENERAL_COMM_WRITE_to_ADDR_FORMAT.SelectedIndex = 2
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text = "G1"
        AnswerMessageBox("OK", Sub() Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_NUMBER))
        Assert.Equal("0  (dec)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)

        ' Disconnecting only the adapter object leaves the driver counting itself connected. The
        ' adapter then answers the transfer with 1, and the write reports 6, unlike the 255 below.
        Dim Dropped As Byte
        USB_SPI_Interface.ECUSIM.EcuSim_Disconnect(Dropped)
        Form.Txtbox_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST_DATA.Text = "A5"
        Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST)
        Assert.Equal("ERR =  6", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)

        ' Once the driver itself is down, the write reports 255, the code an unconnected
        ' NCV705x4_WRITE_REG returns in the rule tests.
        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn_SPI_GENERAL_COMM_WRITE_to_ADDR_LIST)
        Assert.Equal("ERR =  255", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)
    End Sub

    <Fact>
    Public Sub ReadRegister_ShowsTheAnswerInDecHexBin()
        Dim Form = MainForm()
        Connect()
        ' Register 3 is filled directly and read through list index 3. 0x9C = 156 appears in hex
        ' as "0x009C", with a prefix and four digits, unlike the write readout.
        NCV705x4_WRITE_REG(3, &H9C)
        Form.Combobox_SPI_GENERAL_COMM_READ_from_ADDR_LIST.SelectedIndex = 3
        Click(Form.Btn_SPI_GENERAL_COMM_READ_from_ADDR_LIST)
        Assert.Equal("156  (dec)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)
        Assert.Equal("0x009C  (hex)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text)
        Assert.Equal("0000000010011100  (bin)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_BIN.Text)

        ' The number box names the register as decimal text.
        NCV705x4_WRITE_REG(11, &H7)
        Form.Txtbox_SPI_GENERAL_COMM_READ_from_ADDR_NUM.Text = "11"
        Click(Form.Btn_SPI_GENERAL_COMM_READ_from_ADDR_NUMBER)
        Assert.Equal("7  (dec)", Form.Txtbox_SPI_GENERAL_COMM_READOUT_DEC.Text)

        ' A failed read puts its error code in the hex readout, where a failed write uses the dec
        ' readout.
        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn_SPI_GENERAL_COMM_READ_from_ADDR_LIST)
        Assert.Equal("ERR =  255", Form.Txtbox_SPI_GENERAL_COMM_READOUT_HEX.Text)
    End Sub

    <Fact>
    Public Sub ReadMspAndRhbPin_ChecksTheStatusParity()
        Dim Form = MainForm()
        Connect()
        ' 0xC5 has four set bits and reads as RHBpin 1, MSP 5. 0x45 differs only in bit 7 and has
        ' three set bits, which the test expects the parity check to reject.
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_06__STATUS_RHBpin_MICRO_STEP_POSITION, &HC5)
        Click(Form.Btn__APP_NCV705x4_READ_MSP_POSITION)
        Assert.Equal("RHBpin = 1 ; MSP = 5 (dec)", Form.TxtBox__APP_NCV705x4_POSITION_MSP_VALUE.Text)

        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_06__STATUS_RHBpin_MICRO_STEP_POSITION, &H45)
        Click(Form.Btn__APP_NCV705x4_READ_MSP_POSITION)
        Assert.Equal("MSP/RHBpin Read Error", Form.TxtBox__APP_NCV705x4_POSITION_MSP_VALUE.Text)
    End Sub

    <Fact>
    Public Sub UpdateCurrents_WritesHoldAndRunIntoCurset()
        Dim Form = MainForm()
        Connect()
        ' IHOLD index 3 and IRUN index 9 give 0x39. The hold index lands in bits 4-7 of register 2
        ' and the run index in bits 0-3, as 1 and 2 giving 0x12 below confirm.
        Form.ComboBox__APP_NCV705x4_IHOLD.SelectedIndex = 3
        Form.ComboBox__APP_NCV705x4_IRUN.SelectedIndex = 9
        Click(Form.Btn__APP_NCV705x4_UPDATE_IRUN_IHOLD_CURRENT_LEVELS)
        Assert.Equal(&H39, ReadRegister(NCV705x4_Memory_ADDR_02__CTRL_CURSET))
    End Sub

    <Fact>
    Public Sub UpdateMotionParameters_EnableDisableAndSleep()
        Dim Form = MainForm()
        Connect()
        Form.ComboBox__APP_NCV705x4_IHOLD.SelectedIndex = 1
        Form.ComboBox__APP_NCV705x4_IRUN.SelectedIndex = 2
        Form.ComboBox__APP_NCV705x4_STEP_MODE.SelectedIndex = 5
        Form.ComboBox__APP_NCV705x4_EMC_SLOPES.SelectedIndex = 2
        Form.ComboBox__APP_NCV705x4_STALL_THRESHOLD.SelectedIndex = 7
        Form.CheckBox__APP_NCV705x4_DIAGEN.Checked = True
        Form.CheckBox__APP_NCV705x4_DIR_POLARITY.Checked = True
        Form.CheckBox__APP_NCV705x4_RUN_HOLD_POLARITY.Checked = False
        Form.CheckBox__APP_NCV705x4_NXT_PULSE.Checked = True

        ' Enable writes registers 2, 3 and 1 from the lists and checkboxes set above.
        Click(Form.Btn__APP_NCV705x4_UPDATE_n_ENABLE_MOTOR)
        Assert.Equal(&H12, ReadRegister(NCV705x4_Memory_ADDR_02__CTRL_CURSET))
        Assert.Equal(&H65, ReadRegister(NCV705x4_Memory_ADDR_03__CTRL_EMC_SM))
        ' Register 1 reads 0xB7 when enabled and 0xA7 after disable, so the enable is bit 4 (0x10)
        ' and disable keeps the other bits.
        Assert.Equal(&HB7, ReadRegister(NCV705x4_Memory_ADDR_01__CTRL_DIR_MOT_STALL))
        ' An empty error box marks a successful command. After a disconnect it reads "Last CMD
        ' Error" on red.
        Assert.Equal("", Form.TxtBox__APP_NCV705x4_COMM_ERROR.Text)
        ' The memory map kept for device 0 mirrors the written bits: DIRP and RHBP follow their
        ' checkboxes, and MOTEN follows enable or disable.
        With NCV705x4(0).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL
            Assert.True(.DIRP_BitVal)
            Assert.False(.RHBP_BitVal)
            Assert.True(.MOTEN_BitVal)
        End With

        Click(Form.Btn__APP_NCV705x4_UPDATE_n_DISABLE_MOTOR)
        Assert.Equal(&HA7, ReadRegister(NCV705x4_Memory_ADDR_01__CTRL_DIR_MOT_STALL))
        Assert.False(NCV705x4(0).NCV705x4_INTERFACE.MEMORY_MAP.SPI_REG_01__CTRL_DIR_MOT_STALL.MOTEN_BitVal)

        ' Sleep sets bit 3 of register 3 and keeps the rest, so 0x65 becomes 0x6D.
        Click(Form.Btn__APP_NCV705x4_SLEEP_MODE)
        Assert.Equal(&H6D, ReadRegister(NCV705x4_Memory_ADDR_03__CTRL_EMC_SM))

        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn__APP_NCV705x4_UPDATE_n_ENABLE_MOTOR)
        Assert.Equal("Last CMD Error", Form.TxtBox__APP_NCV705x4_COMM_ERROR.Text)
        Assert.Equal(Color.Red, Form.TxtBox__APP_NCV705x4_COMM_ERROR.BackColor)
    End Sub

    <Fact>
    Public Sub UpdateStallTimeout_ClampsTheTextAndWritesRegister4()
        Dim Form = MainForm()
        Connect()
        ' Each case gives the typed text, the text written back and the byte read from register 4.
        ' Numbers clamp into 0..255 and non-numeric text ends as 255. Empty text becomes "0"
        ' without the leading space the other cases get.
        Dim Cases = New Object()() {New Object() {"", "0", 0}, New Object() {"300", " 255", 255},
                                    New Object() {"-5", " 0", 0}, New Object() {"abc", " 255", 255}}
        For Each Entry In Cases
            Form.TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text = Entry(0)
            ' Clicking this button writes the stall timeout box into register 4.
            Click(Form.Btn__APP_NCV705x4_UPDATE_BEMF_PWM_UV_ALL)
            Assert.Equal(Entry(1), Form.TxtBox__APP_NCV705x4_STALL_TIMEOUT.Text)
            Assert.Equal(Entry(2), ReadRegister(NCV705x4_Memory_ADDR_04__CTRL_STTO))
        Next
    End Sub

    <Fact>
    Public Sub ReadAllDiagnostics_DecodesRegisters5_10And11()
        Dim Form = MainForm()
        Connect()
        ' Registers 5, 10 and 11 are filled directly. The decode of each lists its set flag names,
        ' each led by spaces, in that register's box.
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS, &H86)
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X, &H48)
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y, &H5)
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS)
        Assert.Equal("   PAR_0x08  TW  STALL", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text)
        Assert.Equal("   OPEN X  SHORT_XP_BOT", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_03.Text)
        Assert.Equal("   SHORT_YN_BOT  SHORT_YN_TOP", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_04.Text)

        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS)
        ' With the driver down, reading all registers writes "Read error" into the first box.
        Assert.Equal("Read error", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text)
    End Sub

    <Fact>
    Public Sub ReadOneDiagnosticRegister_GeneralSoxAndSoy()
        Dim Form = MainForm()
        Connect()
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_05__STATUS_GENERAL_ERRORS, &H79)
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_10__STATUS_OPEN_SHORTS_X, &H3)
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_11__STATUS_OPEN_SHORTS_Y, &HC2)
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_01)
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_03)
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_04)
        Assert.Equal("   SPIErr  SHORT  OPEN  TSD  HR", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text)
        Assert.Equal("   SHORT_XP_TOP  SHORT_XN_TOP", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_03.Text)
        Assert.Equal("   PAR_0x1F  OPEN Y  SHORT_YP_TOP", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_04.Text)
        ' The decode is called directly for register 7. 0x2A has bit 5 set, shown as the negative
        ' sign, and prints .301 V.
        Assert.Equal("   BEMF_NegSignBEMF [V] =  .301 (dec)",
                     NCV705x4_APP_CMD__DIAGNOSTICS_REGISTER_DECODE(&H2A, NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE))

        ' A single-register read with the driver down leaves the box empty instead of writing an
        ' error text.
        GUI_SPI_INTERFACE_Disconnect()
        Click(Form.Btn__APP_NCV705x4_READ_DIAGNOSTICS_DIAG_01)
        Assert.Equal("", Form.TxtBox__APP_NCV705x4_DIAGNOSTIC_INFO_01.Text)
    End Sub

    <Fact>
    Public Sub ReadBemfAndDirPin_ChecksParityAndShowsVolts()
        Dim Form = MainForm()
        Connect()
        ' 0xCA (four set bits) and 0x3F (six) pass, while 0x4A (three) leaves the box empty. Bit 5
        ' gives the sign, and the low five bits give the count: 10 shows .603 V and 31 shows 1.868
        ' V.
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE, &HCA)
        Click(Form.Btn__APP_NCV705x4_READ_BEMF)
        Assert.Equal("DIRpin=1; BEMF=  10(dec) =  .603 [V] /SIGN(+)", Form.TxtBox__APP_NCV705x4_BEMF_VALUE.Text)

        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE, &H3F)
        Click(Form.Btn__APP_NCV705x4_READ_BEMF)
        Assert.Equal("DIRpin=0; BEMF=  31(dec) =  1.868 [V] /SIGN(-)", Form.TxtBox__APP_NCV705x4_BEMF_VALUE.Text)

        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_07__STATUS_DIRpin_BACK_ELECTROMOTIVE_FORCE, &H4A)
        Click(Form.Btn__APP_NCV705x4_READ_BEMF)
        Assert.Equal("", Form.TxtBox__APP_NCV705x4_BEMF_VALUE.Text)
    End Sub

    <Fact>
    Public Sub ReadPwmXAndY_ShowsTheDutyInPercent()
        Dim Form = MainForm()
        Connect()
        ' The low five bits are a duty count out of 31, so 20/31 shows 64.5 % and 31 shows 100 %.
        ' Bits 5 and 6, set in 0x7F and 0x74, add the TOP and SIGN names.
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_08__STATUS_PWM_X, 20)
        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_09__STATUS_PWM_Y, &H7F)
        Click(Form.Btn__APP_NCV705x4_READ_PWM_X)
        Click(Form.Btn__APP_NCV705x4_READ_PWM_Y)
        Assert.Equal(" 20 (dec)  =  64.5 (%)", Form.TxtBox__APP_NCV705x4_PWM_X.Text)
        Assert.Equal("TOPY SIGNY  31 (dec)  =  100 (%)", Form.TxtBox__APP_NCV705x4_PWM_Y.Text)

        NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_08__STATUS_PWM_X, &H74)
        Click(Form.Btn__APP_NCV705x4_READ_PWM_X)
        Assert.Equal("TOPX SIGNX  20 (dec)  =  64.5 (%)", Form.TxtBox__APP_NCV705x4_PWM_X.Text)
    End Sub

    <Fact>
    Public Sub Close_AsksFirstAndDisconnectsTheAdapterOnOk()
        Dim Form = MainForm()
        Connect()
        ' Close asks first. Cancel keeps the form open and the adapter connected.
        AnswerMessageBox("Cancel", Sub() Form.Close())
        Assert.False(Form.IsDisposed)
        Assert.True(USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_IsConnected)

        ' OK disposes the form, disconnects the driver and drops the adapter object, after which a
        ' write returns 255.
        AnswerMessageBox("OK", Sub() Form.Close())
        Assert.True(Form.IsDisposed)
        Assert.False(USB_SPI_Interface.DRV_USBtoSPI_Interface.Status.Driver_IsConnected)
        Assert.Null(USB_SPI_Interface.ECUSIM)
        Assert.Equal(255, NCV705x4_WRITE_REG(NCV705x4_Memory_ADDR_04__CTRL_STTO, 1))
    End Sub

End Class
