Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps its state in modules and in the main form's default instance, so the tests
''' share them and run one at a time.
''' </summary>
Module TestSupport

    Private MainWindow As Frm_GUI_Main_Interface

    ''' <summary>
    ''' The main form as the program starts it: the application framework creates it, then it is
    ''' shown, which runs its Load handler.
    ''' </summary>
    Function MainForm() As Frm_GUI_Main_Interface
        If MainWindow Is Nothing OrElse MainWindow.IsDisposed Then
            Dim App As WindowsFormsApplicationBase = Global.WindowsApplication1.My.MyProject.Application
            GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App, Nothing)
            MainWindow = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(App, Nothing)
            MainWindow.Show()
        End If
        Return MainWindow
    End Function

    ''' <summary>
    ''' Connects a new adapter as GUI_SPI_INTERFACE_Connect does, below its message box.
    ''' </summary>
    Sub Connect()
        USB_SPI_Interface = Nothing
        Assert.Equal(0, PHY__USB_SPI_Comm_Init(300))
        Assert.Equal(0, NCV705x4_DEVICE_INTERFACE_Create(NCV705x4_devices_in_application, False))
    End Sub

    ''' <summary>
    ''' Runs Job and answers the message box that it opens with the button named Answer, once the
    ''' box is up.
    ''' </summary>
    Sub AnswerMessageBox(ByVal Answer As String, ByVal Job As Action)
        Dim Clock As New Timer With {.Interval = 50}
        AddHandler Clock.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms
                                       For Each Item As Control In Open.Controls
                                           If Open IsNot MainWindow AndAlso Open.Visible AndAlso Item.Text = Answer Then
                                               CType(Item, Button).PerformClick()
                                               Return
                                           End If
                                       Next
                                   Next
                               End Sub
        Clock.Start()
        Job()
        Clock.Stop()
    End Sub

    Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, New Object() {EventArgs.Empty})
    End Sub

    Function ReadRegister(ByVal Address As Byte) As Integer
        Dim Answer As Integer
        Assert.Equal(0, NCV70501_READ_REG(Address, Answer))
        Return Answer
    End Function

End Module
