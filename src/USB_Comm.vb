' Drives a USB serial link to a torque meter. InitUSBComm finds and opens the device, and each
' request this module builds is a frame of LF, a one-letter command with comma-separated
' arguments, and CR. SendData either transmits at once or, while a reply is still awaited, parks
' the request in m_MsgQueue. Transmitting goes through TransmitData, SendMsg and WaitForResponse,
' which read bytes one at a time into ProcessInput and then ProcessResponse. Reply handlers run
' inside that wait, so their follow-up requests are queued, and CheckMeterComm later takes one
' step per call: a revision request for an offline meter, or, once no wait is open, a queued
' message or poll. Data logging replaces the reply loop with GetStreamingData, which decodes data
' point frames into the plot and the arrays that StoreStreamingData writes out.
Option Explicit On

Imports System.IO
Imports Iocomp

''' <summary>
''' Being a Module, all its fields exist once for the whole program, so the frame parser state, the
''' send queue, the download counters and the streaming buffers are shared by every routine and form
''' that calls into it.
''' </summary>
Module USB_Comm

    '-- Constants
    Public Const NEW_FIRMWARE_VERSION As String = "1.05"

    ''' <summary>
    ''' The per-meter arrays are declared with upper bound MAX_METERS - 1, so with 1 they each hold
    ''' a single entry at index 0, which m_intCurrentMeter selects.
    ''' </summary>
    Private Const MAX_METERS As Integer = 1                     'Supported meters

    ''' <summary>
    ''' Reply timeout in milliseconds. WaitForResponse uses it both as Timer2's interval and as the
    ''' D2XX read timeout, and restarts the timer on every byte received.
    ''' </summary>
    Private Const MSG_TIMEOUT As Integer = 200
    ''' <summary>
    ''' Twice the normal timeout, 400 ms, used for the sensor calibration reads, the mux 1-wire
    ''' write and the mux position command.
    ''' </summary>
    Private Const LONG_MSG_TIMEOUT As Integer = MSG_TIMEOUT * 2 '
    ''' <summary>
    ''' Used by SendToolTestData and DeleteToolTest.
    ''' </summary>
    Private Const TOOL_TEST_DATA_MSG_TIMEOUT As Integer = 1000  'Tool test data messages require a longer reponse time
    ''' <summary>
    ''' Number of SendMsg attempts TransmitData makes before it gives up and calls GoOffline.
    ''' </summary>
    Private Const MAX_RETRIES As Integer = 10

    ''' <summary>
    ''' Command letters. ProcessResponse dispatches on the first comma-separated field of a reply,
    ''' which for most commands is the request's own letter. A reply of VALID_CMD_RESPONSE counts as
    ''' the awaited reply with no further action.
    ''' </summary>
    Public Const VALID_CMD_RESPONSE As Char = "A"
    ''' <summary>
    ''' A reply with this letter shows an error with the meter number appended and, if a calibration
    ''' is running, sets Calibration_Logic.blnAbortCalibration.
    ''' </summary>
    Public Const INVALID_CMD_RESPONSE As Char = "B"
    Public Const GET_FIRMWARE_REVISION As Char = "C"
    ''' <summary>
    ''' The status poll goes out as STATUS_REQUEST, but its reply is dispatched on STATUS_RESPONSE.
    ''' </summary>
    Public Const STATUS_REQUEST As Char = "D"
    Public Const STATUS_RESPONSE As Char = "E"
    Public Const BOOTLOADER_MODE As Char = "F"
    Public Const READ_SENSOR_CALIBRATION_DATA1 As Char = "G"
    Public Const READ_SENSOR_CALIBRATION_DATA2 As Char = "H"
    Public Const WRITE_SENSOR_CALIBRATION_DATA1 As Char = "I"
    Public Const WRITE_SENSOR_CALIBRATION_DATA2 As Char = "J"
    Public Const SET_TRANSDUCER_TYPE As Char = "K"
    Public Const CALIBRATION_MODE As Char = "L"
    Public Const DELETE_TOOL_CALIBRATION As Char = "M"
    Public Const WRITE_TOOL_TEST As Char = "N"
    Public Const DELETE_TOOL_TEST As Char = "O"
    Public Const CLEAR_TOOL_TEST_DATA As Char = "P"
    Public Const GET_FIRST_TOOL_TEST_HEADER As Char = "Q"
    Public Const GET_NEXT_TOOL_TEST_HEADER As Char = "R"
    Public Const GET_FIRST_TOOL_TEST_DATA_POINT As Char = "S"
    Public Const GET_NEXT_TOOL_TEST_DATA_POINT As Char = "T"
    Public Const WRITE_METER_CALIBRATION_DATA As Char = "U"
    Public Const READ_METER_CALIBRATION_DATA As Char = "V"
    ''' <summary>
    ''' START_DATA_LOGGING's reply is dispatched on DATA_LOG_STARTED, whose handler enters
    ''' GetStreamingData.
    ''' </summary>
    Public Const START_DATA_LOGGING As Char = "W"
    Public Const STOP_DATA_LOGGING As Char = "X"
    Public Const DATA_LOG_STARTED As Char = "Y"
    Public Const GET_SENSOR_INFO As Char = "Z"
    Public Const SET_MUX_POSITION As Char = "["
    Public Const WRITE_MUX_1_WIRE As Char = "\"
    ''' <summary>
    ''' Sent by CheckMeterComm as a poll while the realtime form exists; the reply carries angle,
    ''' torque and mode.
    ''' </summary>
    Public Const REAL_TIME_REQUEST As Char = "]"
    ''' <summary>
    ''' Written by SendMeterConfiguration and read back whenever m_blnGetConfiguration is set.
    ''' </summary>
    Public Const SET_SYSTEM_CFG As Char = "^"
    Public Const GET_SYSTEM_CFG As Char = "_"
    Public Const GET_FIRST_TOOL_TEST_NAME As Char = "`"
    Public Const GET_NEXT_TOOL_TEST_NAME As Char = "a"
    Public Const GET_SENSOR_MODEL As Char = "b"
    Public Const UPDATE_SENSOR_CAL_DATE As Char = "c"
    Public Const SET_SENSOR_CALIBRATION_INTERVAL As Char = "d"
    Public Const SET_METER_CORRECTION_FACTOR As Char = "e"
    Public Const GET_METER_CORRECTION_FACTOR As Char = "f"
    Public Const SELECT_TOOL_TEST As Char = "g"
    Public Const START_TOOL_TEST As Char = "h"
    Public Const STOP_TOOL_TEST As Char = "i"
    Public Const GET_NO_OF_TOOL_TEST_DATA_POINTS As Char = "j"
    Public Const SELECT_LTT_SENSOR As Char = "k"
    Public Const SET_METER_MODE As Char = "l"
    Public Const SET_FILTER As Char = "m"
    Public Const SET_UNITS As Char = "n"
    Public Const SET_DIRECTION As Char = "o"
    Public Const SET_SENSITIVITY As Char = "p"
    Public Const SET_MIN_FIRST_PEAK As Char = "q"

    'System configurations
    Public Enum METER_CONFIGURATION_FLAGS
        ''' <summary>
        ''' Bits of m_lngMeterSystemCfg. ProcessGetSystemCfg tests BOLT_AUDIT_ENABLED with And, so a
        ''' configuration of 3 has both bits and turns bolt audit mode on, while 1 turns it off.
        ''' </summary>
        NEW_AD_HW = &H1
        BOLT_AUDIT_ENABLED = &H2
    End Enum

    'Comm Status
    Public Const OFFLINE As Integer = 0
    ''' <summary>
    ''' OFFLINE_ERROR is set only by GoOffline, after a meter that was ONLINE stops answering;
    ''' ONLINE is set only by a firmware revision reply.
    ''' </summary>
    Public Const OFFLINE_ERROR As Integer = 1
    Public Const ONLINE As Integer = 2

    ''' <summary>
    ''' An upper bound, not a count: m_dblToolTestData declared with it has 3001 slots, 0 to 3000.
    ''' </summary>
    Private Const MAX_TOOL_TEST_DATA As Integer = 3000

    'Message object
    Public Class Msg
        ''' <summary>
        ''' Holds the four arguments of a deferred TransmitData call: SendData fills one while a
        ''' reply is awaited, and CheckMeterComm replays it later. Every shown caller passes
        ''' m_intUSBHandles(m_intCurrentMeter) as the port number, so this carries a D2XX handle.
        ''' </summary>
        Public m_intPortNo As Integer           ' Port # of COM port
        Public m_intCtlrNo As Integer           ' Meter ID #
        Public m_strMsgData As String           ' message to be sent
        Public m_intTimeout As Integer          ' Time to wait for a response
        Public Sub New(ByVal intPortNo As Integer, ByVal intCtlrNo As Integer, ByVal strMsgData As String, ByVal intTimeout As Integer)

            m_intPortNo = intPortNo
            m_intCtlrNo = intCtlrNo
            m_strMsgData = strMsgData
            m_intTimeout = intTimeout

        End Sub
    End Class


    ''' <summary>
    ''' InitUSBComm opens the first enumerated device whose description equals either of these
    ''' strings exactly.
    ''' </summary>
    Private Const PTT2000_DEVICE_DESCRIPTION As String = "Cytavex PTT-2000 Meter"
    Private Const TORQUE_METER_DEVICE_DESCRIPTION As String = "Cytavex Torque Meter"

    ''' <summary>
    ''' Inserted between Application.UserAppDataPath and the operator ID, hence the backslash at
    ''' each end.
    ''' </summary>
    Private Const STREAMING_DATA_DIR As String = "\Streaming Data Files\"

    '-- Variables
    Private m_intComStatus(MAX_METERS - 1) As Integer     'Communications status of a meter

    ''' <summary>
    ''' Index into m_intUSBHandles and m_intComStatus for every request this module builds.
    ''' </summary>
    Public m_intCurrentMeter As Integer = 0     'Current meter being controlled

    ''' <summary>
    ''' Characters collected between an LF and the following CR, without either. ProcessInput builds
    ''' it and WaitForResponse clears it before each wait.
    ''' </summary>
    Private m_strResponse As String               'actual response received
    ''' <summary>
    ''' Created by InitUSBComm, which must have run before SendData ever has to queue. Holds Msg
    ''' objects in arrival order.
    ''' </summary>
    Private m_MsgQueue As Queue               'msg queue
    ''' <summary>
    ''' Set by ProcessInput only when a complete frame was recognised by ProcessResponse; it ends
    ''' WaitForResponse's loop with success.
    ''' </summary>
    Private m_blnResponseReceived As Boolean = False 'process response
    ''' <summary>
    ''' D2XX handle per meter; InitUSBComm sets -1 for a handle it has not opened, and only handles
    ''' other than -1 are closed.
    ''' </summary>
    Private m_intUSBHandles(MAX_METERS - 1) As Integer
    ''' <summary>
    ''' True between an LF and a CR; characters outside that window are dropped. GetStreamingData
    ''' reuses it for data point frames.
    ''' </summary>
    Private m_blnMsgInProgress As Boolean = False 'msg in progress
    ''' <summary>
    ''' True while WaitForResponse is looping. SendData queues instead of transmitting while it is
    ''' set, and CheckMeterComm sends queued work only when it is clear.
    ''' </summary>
    Private m_blnWaitingForResponse As Boolean = False 'waiting for response
    ''' <summary>
    ''' Set by CommTimeout and reset on each received byte; it ends the wait without a reply.
    ''' </summary>
    Private m_blnMsgTimeout As Boolean = False  'msg timeout
    ''' <summary>
    ''' Set by CloseUSBComm; any running or later wait then ends and returns False.
    ''' </summary>
    Private m_blnShutdown As Boolean = False    'shutdown process

    ''' <summary>
    ''' Index of the next free slot in m_dblToolTestData. Each header reply resets it, so it counts
    ''' the points of the test being downloaded.
    ''' </summary>
    Private m_intResultsReceived As Integer = 0 'count of tool test data points
    ''' <summary>
    ''' Number of names stored in m_strToolTestInfo; DownloadNextToolTestName uses it to choose the
    ''' FIRST or NEXT name request.
    ''' </summary>
    Private m_intToolTestsReceived As Integer = 0   'count of tool tests

    ''' <summary>
    ''' While set, CheckMeterComm calls DownloadNextToolTestName on each idle pass; the end-of-list
    ''' reply, an unknown reply or a failed send clears it.
    ''' </summary>
    Private m_blnDownloadingToolTestNames As Boolean = False    'flag indicating tool test names are being downloaded
    ''' <summary>
    ''' While set, CheckMeterComm calls DeleteNextToolTest on each idle pass, and delete
    ''' confirmations show no message.
    ''' </summary>
    Private m_blnDeletingToolTests As Boolean = False           'flag indicating tool test results are being deleted
    ''' <summary>
    ''' Assigned only while the tool test list dialog opened by ProcessGetToolTestName is showing,
    ''' so DeleteNextToolTest can reach that form.
    ''' </summary>
    Private m_frmToolTestInfo As FormToolTestInfo = Nothing     'Tool test info form (UI form)

    ''' <summary>
    ''' Revision text from the meter, compared as a string with NEW_FIRMWARE_VERSION to decide which
    ''' features and which tool test message fields apply.
    ''' </summary>
    Public m_strMeterFirmwareVersion As String = String.Empty  'Meter firmware revision
    ''' <summary>
    ''' Configuration bits from the GET_SYSTEM_CFG reply, parsed as hexadecimal; set to 0 for meters
    ''' below NEW_FIRMWARE_VERSION.
    ''' </summary>
    Public m_lngMeterSystemCfg As Long = 0      'Meter system configuration


    'Streaming data parameters
    Private m_sngMinDisplayedTorque As Single = 0.0F
    ''' <summary>
    ''' Running sum and count of samples toward the next plotted average; both go back to 0 after
    ''' each average.
    ''' </summary>
    Private m_sngTorqueAvg As Single = 0.0F
    Private m_intTorqueAvgCtr As Integer = 0
    ''' <summary>
    ''' Number of points added to the plot; each point's X value is this count times
    ''' m_dblTimePerPoint.
    ''' </summary>
    Private m_intNoOfGraphPoints As Integer = 0
    ''' <summary>
    ''' True after a nonzero average was plotted, so the next zero average adds one baseline point
    ''' and later zeros add none.
    ''' </summary>
    Private m_blnDataPointGraphed As Boolean = False
    ''' <summary>
    ''' Number of stored samples. The sample arrays are kept one slot longer than this, so readers
    ''' must use this count, not the array length.
    ''' </summary>
    Public m_intNoOfDataPoints As Integer = 0
    ''' <summary>
    ''' Samples per plotted average, read from the plot average combo box when logging starts.
    ''' </summary>
    Private m_intNoOfPointsToAvg As Integer = 4
    ''' <summary>
    ''' Plot X spacing per point: samples per average times 0.01 s.
    ''' </summary>
    Private m_dblTimePerPoint As Double         'in Seconds

    ''' <summary>
    ''' Filled one sample per frame by ProcessDatapoint and written out by StoreStreamingData.
    ''' Values are stored after CvtFromNm with CalibrationData.Units, not as the Nm value
    ''' GetTorqueValueInNm returns.
    ''' </summary>
    Public m_dblTorqueDatapoints() As Double    'in Nm
    Public m_intAngleDatapoints() As Integer    'in degrees


    ''' <summary>
    ''' One entry per tool test name reply, from its fields 2, 3 and 4.
    ''' </summary>
    Public Structure TOOL_TEST_INFO
        Dim TestName As String
        Dim SensorModel As String
        Dim ToolSerialNo As String
    End Structure

    ''' <summary>
    ''' One downloaded result, parsed from fields 2 to 4 of a data point reply.
    ''' </summary>
    Public Structure TOOL_TEST_DATA_POINT
        Dim InitialTorque As Double
        Dim FinalTorque As Double
        Dim Angle As Double
    End Structure

    ''' <summary>
    ''' Reused for each downloaded test: ProcessGetToolTestDataPoint fills it from index 0 again
    ''' after every header.
    ''' </summary>
    Public m_dblToolTestData(MAX_TOOL_TEST_DATA) As TOOL_TEST_DATA_POINT

    ''' <summary>
    ''' Grown by ReDim Preserve on each name reply, then listed in FormToolTestInfo when the list
    ''' ends.
    ''' </summary>
    Private m_strToolTestInfo() As TOOL_TEST_INFO
    ''' <summary>
    ''' Fields 2 to 7 of the latest tool test header reply, replaced for each test in a download.
    ''' </summary>
    Public m_strToolTestName As String
    Public m_strToolTestTimeStamp As String
    Public m_strToolTestSensorSerialNo As String
    Public m_strToolTestToolSerialNo As String
    Public m_intToolTestStartingDataPoint As Integer
    Public m_intToolTestNoOfDataPoints As Integer

    ''' <summary>
    ''' Status numbers in select and start tool test replies; CvtRemoteToolTestResponse turns them
    ''' into display text.
    ''' </summary>
    Public Enum REMOTE_TOOL_TEST_RESPONSE
        TOOL_TEST_DELETED_FROM_EEPROM = 1
        TOOL_TEST_NOT_FOUND = 2
        TOOL_TEST_FOUND = 3
        TOOL_TEST_NOT_IN_PROGRESS = 4
        TOOL_TEST_IN_PROGRESS = 5
        TOOL_TEST_MUX_SENSOR_ERROR = 6
        TOOL_TEST_INVALID = 7
        TOOL_TEST_WRONG_SENSOR = 8
        TOOL_TEST_NO_SENSOR = 9
        TOOL_TEST_OUT_OF_MEMORY = 10
        TOOL_TEST_LOW_MEMORY = 11
        TOOL_TEST_STARTED = 12
    End Enum

    '-- Meter Control Interface Functions
    Public m_blnGetConfiguration As Boolean = False

    ''' <summary>
    ''' Returns True only when every step from locating the device to setting the latency timer
    ''' succeeded. Each step runs only if the one before returned FT_OK; the first failure shows its
    ''' message and leaves the result False. The meter stays OFFLINE afterwards until a firmware
    ''' revision reply, requested by CheckMeterComm, marks it ONLINE.
    ''' </summary>
    Public Function InitUSBComm() As Boolean

        Dim intDeviceCount As Integer
        Dim blnSuccess As Boolean = False
        Dim intPortNo As Integer

        Try

            ' Clears any stale wait and creates a fresh queue, so messages queued before a
            ' re-initialisation are dropped.
            m_blnWaitingForResponse = False
            m_MsgQueue = New Queue

            m_MsgQueue.Clear()

            ' Closes handles left from an earlier call and marks each meter OFFLINE before
            ' searching again.
            For intPortNo = 0 To MAX_METERS - 1
                If m_intUSBHandles(intPortNo) <> -1 Then        'is the port open!!
                    FT_Close(m_intUSBHandles(intPortNo))        'yes, the close it.
                End If

                m_intUSBHandles(intPortNo) = -1             'no, then setup comm settings
                m_intComStatus(intPortNo) = OFFLINE
            Next


            FT_Status = D2XX_Unit_NET.FT_GetNumberOfDevices(intDeviceCount, vbNullChar, &H80000000)
            If (FT_Status <> FT_OK) Then
                MsgBox(FormMain.ResMgr.GetString("GetNoOfDevicesFailed", Globalization.CultureInfo.CurrentCulture))
            End If

            ' Stops at the first device whose description matches. If none does, the For loop
            ' leaves intPortNo one past its last value, equal to intDeviceCount: 3 devices with no
            ' match leave 3, and 0 devices skip the loop and leave 0, and both cases take the
            ' not-found branch below.
            For intPortNo = 0 To intDeviceCount - 1

                FT_Status = D2XX_Unit_NET.GetFTDeviceDescription(intPortNo)
                If (FT_Status <> FT_OK) Then
                    MsgBox(FormMain.ResMgr.GetString("GetDeviceDescriptionFailed", Globalization.CultureInfo.CurrentCulture))
                Else
                    If FT_Description = TORQUE_METER_DEVICE_DESCRIPTION Or FT_Description = PTT2000_DEVICE_DESCRIPTION Then
                        Exit For
                    End If
                End If
            Next

            If intPortNo = intDeviceCount Then

                MsgBox(FormMain.ResMgr.GetString("NoTorqueMeterDeviceFound", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Critical, FormMain.ResMgr.GetString("CommunicationsError", Globalization.CultureInfo.CurrentCulture))
            Else

                'Get device's serial #
                FT_Status = D2XX_Unit_NET.GetFTDeviceSerialNumber(intPortNo)
                If (FT_Status <> FT_OK) Then
                    MsgBox(FormMain.ResMgr.GetString("GetDeviceDescriptionFailed", Globalization.CultureInfo.CurrentCulture))
                Else
                    'Display serial#
                    FormMain.UpdateUSBDeviceSerialNo(FT_Serial_Number)
                End If

                ' Opens by enumeration index, the same index at which the description search
                ' stopped.
                FT_Status = D2XX_Unit_NET.Open_USB_Device_By_Index(intPortNo)

                If (FT_Status <> FT_OK) Then
                    MsgBox(FormMain.ResMgr.GetString("DeviceOpenFailed", Globalization.CultureInfo.CurrentCulture))
                Else

                    ' The handle is stored before the device is configured, so it is kept for
                    ' CloseUSBComm even if a later configuration step fails.
                    m_intUSBHandles(intPortNo) = FT_Handle      'save the handle
                    '-- TC664
                    FT_Status = D2XX_Unit_NET.FT_ResetDevice(FT_Handle)
                    If (FT_Status <> FT_OK) Then
                        MsgBox(FormMain.ResMgr.GetString("ResetDeviceFailed", Globalization.CultureInfo.CurrentCulture))
                    Else
                        ' Line settings set here and below: 19200 baud, 8 data bits, 1 stop bit,
                        ' no parity, no flow control.
                        FT_Status = D2XX_Unit_NET.FT_SetBaudRate(FT_Handle, 19200)

                        If (FT_Status <> FT_OK) Then
                            MsgBox(FormMain.ResMgr.GetString("SetBaudrateFailed", Globalization.CultureInfo.CurrentCulture))
                        Else
                            FT_Status = D2XX_Unit_NET.FT_SetDataCharacteristics(FT_Handle, FT_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)

                            If (FT_Status <> FT_OK) Then
                                MsgBox(FormMain.ResMgr.GetString("SetDataCharacteristicsFailed", Globalization.CultureInfo.CurrentCulture))
                            Else
                                FT_Status = D2XX_Unit_NET.FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)

                                If (FT_Status <> FT_OK) Then
                                    MsgBox(FormMain.ResMgr.GetString("SetFlowControlFailed", Globalization.CultureInfo.CurrentCulture))
                                Else
                                    ' 500 ms read and write timeouts; WaitForResponse later
                                    ' replaces them with each message's own read timeout.
                                    FT_Status = D2XX_Unit_NET.FT_SetTimeouts(FT_Handle, 500, 500)

                                    If (FT_Status <> FT_OK) Then
                                        MsgBox(FormMain.ResMgr.GetString("SetTimeoutsFailed", Globalization.CultureInfo.CurrentCulture))
                                    Else
                                        ' A 1 ms latency timer makes the adapter hand short
                                        ' replies up after 1 ms instead of holding them while its
                                        ' buffer fills.
                                        FT_Status = D2XX_Unit_NET.FT_SetLatencyTimer(FT_Handle, 1)

                                        If (FT_Status <> FT_OK) Then
                                            MsgBox(FormMain.ResMgr.GetString("SetLatencyTimerFailed", Globalization.CultureInfo.CurrentCulture))
                                        Else
                                            blnSuccess = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If

            End If

        Catch e As Exception
            ' Any exception is shown and the function returns False.
            MsgBox(e.Message, MsgBoxStyle.Exclamation, "Init USB Comm")

        End Try

        Return blnSuccess

    End Function

    Public Sub CloseUSBComm()

        Dim intComPort As Integer

        ' Setting m_blnShutdown before closing makes any WaitForResponse loop still running under
        ' a DoEvents chain stop and return False.
        m_blnShutdown = True

        For intComPort = 0 To MAX_METERS - 1
            If m_intUSBHandles(intComPort) <> -1 Then
                Call FT_Close(m_intUSBHandles(intComPort))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Field 1 of the reply is the revision. Receiving it is what marks the meter ONLINE, which
    ''' switches CheckMeterComm from revision requests to queued messages and polls.
    ''' </summary>
    Private Sub ProcessFirmwareRevision(ByVal intMeterNo As Integer, _
                                         ByRef strResponse As String)

        Dim strRevision() As String

        strRevision = Split(strResponse, ",")
        m_strMeterFirmwareVersion = strRevision(1)
        FormMain.UpdateRevisionDisplay(strRevision(1))

        m_intComStatus(intMeterNo) = ONLINE

        ' A string comparison, so "1.04" falls below "1.05". A newer meter has its configuration
        ' read on the next idle CheckMeterComm pass; an older one gets configuration 0 with the
        ' new features and bolt audit mode turned off.
        If m_strMeterFirmwareVersion >= NEW_FIRMWARE_VERSION Then
            m_blnGetConfiguration = True
            FormMain.EnableNewMeterFeatures(True)
        Else
            m_lngMeterSystemCfg = 0
            FormMain.UpdateMeterCfgDisplay()
            FormMain.EnableNewMeterFeatures(False)
            FormMain.EnableBoltAuditMode(False)
        End If

    End Sub


    ''' <summary>
    ''' Reply fields are 1, the A/D count, 2, the torque as text, and 3, its unit label. The live
    ''' display and the meter calibration page get the same values, and the count then goes to both
    ''' calibration handlers in this order.
    ''' </summary>
    Private Sub ProcessStatusResponse(ByVal intMeterNo As Integer, _
                                         ByRef strResponse As String)

        Dim strStatus() As String
        Dim intStatus As Integer
        Dim strTorque As String

        strStatus = Split(strResponse, ",")

        intStatus = Integer.Parse(strStatus(1))
        FormMain.SevenSegmentIntegerADCounts.Value.AsInteger = intStatus
        FormMain.SevenSegmentIntegerMeterCalADCounts.Value.AsInteger = intStatus

        strTorque = strStatus(2)
        ' The meter always uses a decimal point. Where the decimal separator is a comma it is shown with one, to
        ' match local display.
        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","  'Do comma conversion
                strTorque = strTorque.Replace(".", ",")
        End Select
        ' For example "12.5" with unit "Nm" is shown as "12,5 Nm" in a decimal-comma culture.
        FormMain.DisplayStringTorque.Value.AsString = strTorque & " " & strStatus(3)
        FormMain.DisplayStringMeterCalTorque.Value.AsString = strTorque & " " & strStatus(3)

        Call ProcessCalibrationData(intStatus)
        Call ProcessMeterCalibrationData(intStatus)

    End Sub

    ''' <summary>
    ''' Shared by the part 1 and part 2 write replies: field 1 is a status passed unchanged to
    ''' CalibrationLogic.
    ''' </summary>
    Private Sub ProcessWriteSensorCalibrationDataResponse(ByVal intMeterNo As Integer, _
                                                          ByRef strResponse As String)
        Dim strResponseData() As String
        Dim intStatus As Integer

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Call CalibrationLogic(intStatus)

    End Sub

    ''' <summary>
    ''' Status 0 shows the sensor-not-available message and checks the bridge radio button again;
    ''' any other status does nothing.
    ''' </summary>
    Private Sub ProcessSetTransducerTypeResponse(ByVal intMeterNo As Integer, _
                                                ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")


        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("SensorNotAvailable", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("SensorError", Globalization.CultureInfo.CurrentCulture))
            FormMain.rbBridge.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Status 1 and 2 report which memory the calibration was deleted from, 3 that no matching
    ''' calibration was found, and any other value is reported as unknown.
    ''' </summary>
    Private Sub ProcessDeleteToolCalibration(ByVal intMeterNo As Integer, _
                                             ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 1
                MsgBox(FormMain.ResMgr.GetString("CalibrationDeletedFromToolMemory", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("DeleteCalibration", Globalization.CultureInfo.CurrentCulture))
            Case 2
                MsgBox(FormMain.ResMgr.GetString("CalibrationDeletedFromMeterMemory", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("DeleteCalibration", Globalization.CultureInfo.CurrentCulture))
            Case 3
                MsgBox(FormMain.ResMgr.GetString("MatchingToolCalibrationNotFound", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DeleteCalibration", Globalization.CultureInfo.CurrentCulture))
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromDeleteCalibration", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DeleteCalibration", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub

    ''' <summary>
    ''' Status 1 means stored and shows nothing; 0 and unknown values show a message.
    ''' </summary>
    Private Sub ProcessWriteToolTestResponse(ByVal intMeterNo As Integer, _
                                             ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                MsgBox(FormMain.ResMgr.GetString("ErrorStoringToolTest", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SendToolTest", Globalization.CultureInfo.CurrentCulture))
            Case 1
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromWriteToolTest", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SendToolTest", Globalization.CultureInfo.CurrentCulture))
        End Select


    End Sub

    ''' <summary>
    ''' Status 1 confirms a deletion; its message is suppressed while m_blnDeletingToolTests is set,
    ''' so a multi-test delete runs without a dialog per test.
    ''' </summary>
    Private Sub ProcessDeleteToolTest(ByVal intMeterNo As Integer, _
                                      ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 1
                If m_blnDeletingToolTests = False Then
                    MsgBox(FormMain.ResMgr.GetString("ToolTestDeletedFromMeterMemory", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("DeleteToolTest", Globalization.CultureInfo.CurrentCulture))
                End If
            Case 2
                MsgBox(FormMain.ResMgr.GetString("MatchingToolTestNotFound", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DeleteToolTest", Globalization.CultureInfo.CurrentCulture))
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromDeleteToolTest", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DeleteToolTest", Globalization.CultureInfo.CurrentCulture))
        End Select


    End Sub

    ''' <summary>
    ''' Handles both first and next header replies and drives the download chain: header, first
    ''' point, next points until a point reply of status 0, stored results, next header, until a
    ''' header reply of status 0 ends it. Each request of the chain is queued here and sent later by
    ''' CheckMeterComm.
    ''' </summary>
    Private Sub ProcessGetToolTestHeader(ByVal intMeterNo As Integer, _
                                         ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                ' The no-results message appears only while m_intResultsReceived is 0, which is
                ' how DownloadResults leaves it before the first header request.
                If m_intResultsReceived = 0 Then
                    MsgBox(FormMain.ResMgr.GetString("NoResultsInMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture))
                End If
                FormMain.Cursor = System.Windows.Forms.Cursors.Default

            Case 1
                ' Fields 2 to 7: test name, time stamp, sensor serial, tool serial, starting data
                ' point and number of points.
                m_strToolTestName = strResponseData(2)
                m_strToolTestTimeStamp = strResponseData(3)
                m_strToolTestSensorSerialNo = strResponseData(4)
                m_strToolTestToolSerialNo = strResponseData(5)
                m_intToolTestStartingDataPoint = Integer.Parse(strResponseData(6))
                m_intToolTestNoOfDataPoints = Integer.Parse(strResponseData(7))

                ' Restart at slot 0 for this test's points.
                m_intResultsReceived = 0
                ' It is sent from inside the reply loop, so SendData queues it.
                Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_FIRST_TOOL_TEST_DATA_POINT & Chr(13), MSG_TIMEOUT)

            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromGetToolTestHeader", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub

    ''' <summary>
    ''' Handles first and next data point replies. Status 1 carries initial torque, final torque and
    ''' angle in fields 2 to 4, stored at m_intResultsReceived before the index moves on and the
    ''' next point is requested.
    ''' </summary>
    Private Sub ProcessGetToolTestDataPoint(ByVal intMeterNo As Integer, _
                                            ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            ' Status 0 ends this test's points. They are stored first, and only then is the
            ' next header asked for.
            Case 0
                StoreToolTestResults()
                Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_NEXT_TOOL_TEST_HEADER & Chr(13), MSG_TIMEOUT)
            Case 1

                ' Double.Parse uses the current culture, so in decimal-comma cultures the
                ' meter's points become commas before parsing. For example, "12.5" is read as
                ' 12,5.
                Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                    Case ","  'Do comma conversion
                        strResponseData(2) = strResponseData(2).Replace(".", ",")
                        strResponseData(3) = strResponseData(3).Replace(".", ",")
                        strResponseData(4) = strResponseData(4).Replace(".", ",")
                End Select

                ' For example the third point of a test lands in slot 2, since the header reset
                ' the index to 0 and two points were stored before it.
                m_dblToolTestData(m_intResultsReceived).InitialTorque = Double.Parse(strResponseData(2))
                m_dblToolTestData(m_intResultsReceived).FinalTorque = Double.Parse(strResponseData(3))
                m_dblToolTestData(m_intResultsReceived).Angle = Double.Parse(strResponseData(4))

                m_intResultsReceived += 1

                Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_NEXT_TOOL_TEST_DATA_POINT & Chr(13), MSG_TIMEOUT)

            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromGetToolTestResults", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub

    ''' <summary>
    ''' Handles first and next name replies. Status 1 appends an entry and returns; the next request
    ''' comes from CheckMeterComm calling DownloadNextToolTestName while
    ''' m_blnDownloadingToolTestNames is set. Status 0 ends the list and opens the list form if any
    ''' names arrived.
    ''' </summary>
    Private Sub ProcessGetToolTestName(ByVal intMeterNo As Integer, _
                                       ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                m_blnDownloadingToolTestNames = False
                FormMain.Cursor = System.Windows.Forms.Cursors.Default
                If m_intToolTestsReceived = 0 Then
                    MsgBox(FormMain.ResMgr.GetString("NoTestsInMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("DeleteToolTest", Globalization.CultureInfo.CurrentCulture))
                Else

                    ' The list form is modal and is opened from inside the reply wait. Clearing
                    ' the wait flag and stopping Timer2 lets SendData transmit directly and lets
                    ' CheckMeterComm act while the form is open, such as the delete steps it
                    ' drives through DeleteNextToolTest.
                    m_blnWaitingForResponse = False
                    FormMain.Timer2.Enabled = False

                    m_frmToolTestInfo = New FormToolTestInfo
                    For intIndex As Integer = 0 To m_intToolTestsReceived - 1
                        m_frmToolTestInfo.DisplayToolTestInfo(m_strToolTestInfo(intIndex).TestName, m_strToolTestInfo(intIndex).SensorModel, m_strToolTestInfo(intIndex).ToolSerialNo)
                    Next
                    m_frmToolTestInfo.ShowDialog()
                    m_frmToolTestInfo.Dispose()
                    m_frmToolTestInfo = Nothing
                End If


            Case 1
                ' ReDim Preserve with the count as upper bound grows the array by one each time:
                ' the first entry leaves it 1 long, the second 2 long.
                ReDim Preserve m_strToolTestInfo(m_intToolTestsReceived)
                m_strToolTestInfo(m_intToolTestsReceived).TestName = strResponseData(2)
                m_strToolTestInfo(m_intToolTestsReceived).SensorModel = strResponseData(3)
                m_strToolTestInfo(m_intToolTestsReceived).ToolSerialNo = strResponseData(4)
                m_intToolTestsReceived += 1

            Case Else
                FormMain.Cursor = System.Windows.Forms.Cursors.Default
                m_blnDownloadingToolTestNames = False
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromGetToolTestName", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DeleteToolTest", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub


    ''' <summary>
    ''' Status 0 shows an error. Otherwise fields 2 to 12 fill CalibrationData and the sensor page:
    ''' version, time stamp, model, serial, sensor type, angle transducer flag, range, units code,
    ''' then positive slope 1, offset 1 and slope 2. Part 2 is then requested unless data logging is
    ''' on.
    ''' </summary>
    Private Sub ProcessReadSensorCalibrationData1Response(ByVal intMeterNo As Integer, _
                                                          ByRef strResponse As String)

        Dim strResponseData() As String
        Dim intStatus As Integer
        Dim shtUnits As Short
        Dim strTemp As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("ErrorReadingSensorCalibrationData1FromSensor", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
        Else
            CalibrationData.Version = Byte.Parse(strResponseData(2))
            CalibrationData.TimeStamp = strResponseData(3)
            FormMain.EditStringSensorModel.Value.AsString = strResponseData(4)
            CalibrationData.SensorModel = strResponseData(4)
            FormMain.EditStringSensorSerialNo.Value.AsString = strResponseData(5)
            CalibrationData.SerialNo = strResponseData(5)

            'Note: By ignoring this event may cause the calibration data to be out of sync with the sensor.
            FormMain.m_blnIgnoreChanges = True
            ' Sensor type "0", "1" and "2" select bridge, brushless and internal; any other value
            ' leaves the radio buttons and CalibrationData.SensorType as they were.
            strTemp = strResponseData(6)
            If strTemp = "0" Then
                FormMain.rbBridge.Checked = True
                FormMain.rbBrushless.Checked = False
                FormMain.rbInternal.Checked = False
                CalibrationData.SensorType = BRIDGE_TRANSDUCER_TYPE
            ElseIf strTemp = "1" Then
                FormMain.rbBridge.Checked = False
                FormMain.rbBrushless.Checked = True
                FormMain.rbInternal.Checked = False
                CalibrationData.SensorType = BRUSHLESS_TRANSDUCER_TYPE
            ElseIf strTemp = "2" Then
                FormMain.rbBridge.Checked = False
                FormMain.rbBrushless.Checked = False
                FormMain.rbInternal.Checked = True
                CalibrationData.SensorType = INTERNAL_TRANSDUCER_TYPE
            End If
            FormMain.m_blnIgnoreChanges = False
            Application.DoEvents()

            ' Any angle transducer field other than "0" counts as present.
            If "0" = strResponseData(7) Then
                FormMain.chkAngleTransducer.Checked = False
                CalibrationData.AngleTransducer = 0
            Else
                FormMain.chkAngleTransducer.Checked = True
                CalibrationData.AngleTransducer = 1
            End If

            ' The units code is parsed before the range so the full scale can be shown in the
            ' sensor's own units through CvtFromNm, while CalibrationData.Range keeps the number
            ' as sent.
            shtUnits = Short.Parse(strResponseData(9))
            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","  'Do comma conversion
                    strResponseData(8) = strResponseData(8).Replace(".", ",")
            End Select
            FormMain.EditDoubleFullScale.Value.AsDouble = CvtFromNm(Double.Parse(strResponseData(8)), shtUnits)

            CalibrationData.Range = Single.Parse(strResponseData(8))

            'Force the unit value to change so the program updates slopes and such.
            If shtUnits >= NO_OF_TORQUE_SENSOR_UNITS Then
                ' Codes from NO_OF_TORQUE_SENSOR_UNITS up are force units, indexed after
                ' subtracting that count, so code NO_OF_TORQUE_SENSOR_UNITS + 2 selects force and
                ' the third entry of cbUnits; lower codes are torque indexes as they stand.
                FormMain.rbTorqueSensor.Checked = False
                FormMain.rbForceSensor.Checked = True
                ' DoEvents lets the torque or force radio change be processed before the unit
                ' index is set.
                Application.DoEvents()
                FormMain.cbUnits.SelectedIndex = shtUnits - NO_OF_TORQUE_SENSOR_UNITS
            Else
                FormMain.rbTorqueSensor.Checked = True
                FormMain.rbForceSensor.Checked = False
                Application.DoEvents()
                FormMain.cbUnits.SelectedIndex = shtUnits
            End If

            ' Stores the combined units code, not the combo box index.
            CalibrationData.Units = Byte.Parse(strResponseData(9))

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","  'Do comma conversion
                    strResponseData(10) = strResponseData(10).Replace(".", ",")
                    strResponseData(11) = strResponseData(11).Replace(".", ",")
                    strResponseData(12) = strResponseData(12).Replace(".", ",")
            End Select

            CalibrationData.PosSlope1 = Single.Parse(strResponseData(10))
            CalibrationData.PosOffset1 = Single.Parse(strResponseData(11))
            CalibrationData.PosSlope2 = Single.Parse(strResponseData(12))

            ' Because this runs inside the reply wait, the part 2 request is queued and sent later
            ' by CheckMeterComm.
            If FormMain.m_blnDataLogging = False Then     'Only do if data logging is not started, otherwise will corrupt stream
                Call ReadCalibrationData2()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fields 2 to 11 complete CalibrationData: positive offset 2, positive breakpoint, negative
    ''' slopes and offsets, negative breakpoint, both deadbands and the zero point. Only the
    ''' fractional fields are comma-converted, since the breakpoints, deadbands and zero point are
    ''' integers.
    ''' </summary>
    Private Sub ProcessReadSensorCalibrationData2Response(ByVal intMeterNo As Integer, _
                                                          ByRef strResponse As String)
        Dim strResponseData() As String
        Dim intStatus As Integer

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("ErrorReadingSensorCalibrationData2FromSensor", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
        Else
            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","  'Do comma conversion
                    strResponseData(2) = strResponseData(2).Replace(".", ",")
                    strResponseData(4) = strResponseData(4).Replace(".", ",")
                    strResponseData(5) = strResponseData(5).Replace(".", ",")
                    strResponseData(6) = strResponseData(6).Replace(".", ",")
                    strResponseData(7) = strResponseData(7).Replace(".", ",")
            End Select

            CalibrationData.PosOffset2 = Single.Parse(strResponseData(2))
            CalibrationData.PosBreakpoint = Integer.Parse(strResponseData(3))
            CalibrationData.NegSlope1 = Single.Parse(strResponseData(4))
            CalibrationData.NegOffset1 = Single.Parse(strResponseData(5))
            CalibrationData.NegSlope2 = Single.Parse(strResponseData(6))
            CalibrationData.NegOffset2 = Single.Parse(strResponseData(7))
            CalibrationData.NegBreakpoint = Integer.Parse(strResponseData(8))
            CalibrationData.PosDeadbandCounts = Integer.Parse(strResponseData(9))
            CalibrationData.NegDeadbandCounts = Integer.Parse(strResponseData(10))
            CalibrationData.ZeroPoint = Integer.Parse(strResponseData(11))
        End If

    End Sub

    ''' <summary>
    ''' A write made only to change the meter serial number skips MeterCalibrationLogic. The flag is
    ''' cleared after any write reply, which ends the serial number write sequence.
    ''' </summary>
    Private Sub ProcessWriteMeterCalibrationDataResponse(ByVal intMeterNo As Integer, _
                                                         ByRef strResponse As String)
        Dim strResponseData() As String
        Dim intStatus As Integer

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If Not FormMain.m_blnWritingMeterSerialNo Then
            Call MeterCalibrationLogic(intStatus)
        End If
        FormMain.m_blnWritingMeterSerialNo = False

    End Sub

    ''' <summary>
    ''' Status 1 fills MeterCalibrationData from fields 2 to 7: serial, time stamp, brushless offset
    ''' and gain, bridge offset and gain. One reply serves three uses told apart by two FormMain
    ''' flags: a plain read goes to CalibrationLogic, a serial number read fills the serial field,
    ''' and a serial number write replaces the serial and writes the record back.
    ''' </summary>
    Private Sub ProcessReadMeterCalibrationDataResponse(ByVal intMeterNo As Integer, _
                                                        ByRef strResponse As String)
        Dim strResponseData() As String
        Dim intStatus As Integer

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If intStatus = 1 Then
            'Save to structure

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","  'Do comma conversion
                    strResponseData(5) = strResponseData(5).Replace(".", ",")
                    strResponseData(7) = strResponseData(7).Replace(".", ",")
            End Select

            MeterCalibrationData.MeterSerialNo = strResponseData(2)
            MeterCalibrationData.TimeStamp = strResponseData(3)
            MeterCalibrationData.BrushlessOffset = Integer.Parse(strResponseData(4))
            MeterCalibrationData.BrushlessGain = Single.Parse(strResponseData(5))
            MeterCalibrationData.BridgeOffset = Integer.Parse(strResponseData(6))
            MeterCalibrationData.BridgeGain = Single.Parse(strResponseData(7))
        End If

        ' Both flags false is the calibration path.
        If (FormMain.m_blnReadingMeterSerialNo = False) And (FormMain.m_blnWritingMeterSerialNo = False) Then
            Call CalibrationLogic(intStatus)
        End If

        If FormMain.m_blnReadingMeterSerialNo Then
            FormMain.EditStringMeterSerialNo.Value.AsString = MeterCalibrationData.MeterSerialNo
            FormMain.m_blnReadingMeterSerialNo = False
        End If

        ' Read-modify-write: only the serial changes, and the gains and offsets just read go back
        ' as they are. The write is queued, and its reply clears the flag.
        If FormMain.m_blnWritingMeterSerialNo Then
            MeterCalibrationData.MeterSerialNo = FormMain.EditStringMeterSerialNo.Value.AsString
            Call SendMeterCalibrationData(MeterCalibrationData)
        End If

    End Sub

    ''' <summary>
    ''' Resets plot and averaging state for a new run, then stays in GetStreamingData until
    ''' FormMain.m_blnDataLogging is cleared, all still inside the wait for this reply.
    ''' </summary>
    Private Sub ProcessDataLogStarted()

        FormMain.btnStartDataLogging.Text = FormMain.ResMgr.GetString("Stop1", Globalization.CultureInfo.CurrentCulture) ' "Stop"

        ' Torque within 1% of full scale is shown as zero: a range of 200 gives 2, so
        ' GetTorqueValueInNm turns 1.5 into 0.
        m_sngMinDisplayedTorque = CalibrationData.Range * 0.01

        FormMain.Plot1.Channels(0).TitleText = UnitsString(CalibrationData.Units)

        m_intNoOfDataPoints = 0
        m_intNoOfGraphPoints = 0
        m_blnDataPointGraphed = False

        m_sngTorqueAvg = 0.0F
        m_intTorqueAvgCtr = 0

        m_intNoOfPointsToAvg = FormMain.ModeComboBoxPlotAvg.Value.AsInteger

        ' Each raw sample counts as 0.01 s, so averaging 4 samples spaces plot points 0.04 s
        ' apart.
        m_dblTimePerPoint = m_intNoOfPointsToAvg * 0.01 'sec

        GetStreamingData()

    End Sub

    ''' <summary>
    ''' Status 0 is a programming failure, 1 success and 2 no mux connected.
    ''' </summary>
    Private Sub ProcessWriteMux1Wire(ByVal intMeterNo As Integer, _
                                     ByRef strResponse As String)

        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                MsgBox(FormMain.ResMgr.GetString("ErrorProgrammingMux1Wire", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Mux1Wire", Globalization.CultureInfo.CurrentCulture))
            Case 1
                MsgBox(FormMain.ResMgr.GetString("Mux1WireProgrammedSuccessfully", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Mux1Wire", Globalization.CultureInfo.CurrentCulture))
            Case 2
                MsgBox(FormMain.ResMgr.GetString("MuxIsNotConnectedToMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Mux1Wire", Globalization.CultureInfo.CurrentCulture))
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromWriteMux1Wire", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Mux1Wire", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub

    ''' <summary>
    ''' Data is shown only when field 1 is "1" and the realtime form exists; fields 2 to 4 are
    ''' angle, torque and mode.
    ''' </summary>
    Private Sub ProcessRealtimeData(ByVal intMeterNo As Integer, _
                                        ByRef strResponse As String)
        Dim strResponseData() As String
        Dim dblAngle As Double
        Dim dblTorque As Double
        Dim strMode As String

        strResponseData = Split(strResponse, ",")

        If "1" = strResponseData(1) Then
            dblAngle = Double.Parse(strResponseData(2))
            dblTorque = Double.Parse(strResponseData(3))
            strMode = strResponseData(4)
            If FormMain.m_frmRealtime IsNot Nothing Then
                FormMain.m_frmRealtime.DisplayRealtimeData(dblAngle, dblTorque, strMode)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Field 1 is the configuration itself, in hexadecimal, with no status field. Clearing
    ''' m_blnGetConfiguration stops CheckMeterComm from asking again.
    ''' </summary>
    Private Sub ProcessGetSystemCfg(ByVal intMeterNo As Integer, _
                                    ByRef strResponse As String)
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        ' HexNumber parsing means "A" gives 10 and "12" gives 18.
        m_lngMeterSystemCfg = Long.Parse(strResponseData(1), Globalization.NumberStyles.HexNumber)
        m_blnGetConfiguration = False

        ' For example "2" and "3" turn bolt audit mode on, "1" turns it off.
        If (m_lngMeterSystemCfg And METER_CONFIGURATION_FLAGS.BOLT_AUDIT_ENABLED) <> 0 Then
            FormMain.EnableBoltAuditMode(True)
        Else
            FormMain.EnableBoltAuditMode(False)
        End If

        FormMain.UpdateMeterCfgDisplay()

    End Sub

    ''' <summary>
    ''' Status 1 sets m_blnGetConfiguration so the new configuration is read back on the next idle
    ''' CheckMeterComm pass.
    ''' </summary>
    Private Sub ProcessSetSystemCfg(ByVal intMeterNo As Integer, _
                                    ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                MsgBox(FormMain.ResMgr.GetString("WriteMeterCfgFailure", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("WriteMeterCfg", Globalization.CultureInfo.CurrentCulture))
            Case 1
                MsgBox(FormMain.ResMgr.GetString("WriteMeterCfgSuccess", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("WriteMeterCfg", Globalization.CultureInfo.CurrentCulture))
                m_blnGetConfiguration = True
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromWriteMeterCfg", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("WriteMeterCfg", Globalization.CultureInfo.CurrentCulture))
        End Select

    End Sub

    ''' <summary>
    ''' Status 0 blanks both model fields before the message; status 1 copies field 2 into both.
    ''' </summary>
    Private Sub ProcessGetSensorModel(ByVal intMeterNo As Integer, _
                                    ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        Select Case intStatus
            Case 0
                FormMain.EditStringToolTestsSensorModel.Value.AsString = String.Empty
                FormMain.EditStringSensorModel.Value.AsString = String.Empty
                MsgBox(FormMain.ResMgr.GetString("SensorNotAvailable", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Information, FormMain.ResMgr.GetString("SensorError", Globalization.CultureInfo.CurrentCulture))
            Case 1
                FormMain.EditStringToolTestsSensorModel.Value.AsString = strResponseData(2)
                FormMain.EditStringSensorModel.Value.AsString = strResponseData(2)
            Case Else
                MsgBox(FormMain.ResMgr.GetString("UnknownResponseFromGetSensorModel", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("CommunicationsError", Globalization.CultureInfo.CurrentCulture))
        End Select
    End Sub


    '**********************************************************************
    '* Subroutine:   ProcessUpdateSensorCalDateResponse()                 *
    '*                                                                    *
    '* Inputs:       intMeterNo - Meter #                                 *
    '*               strResponse - response from controller               *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This function processes all the data obtained from a *
    '*               sensor.                                              *
    '*                                                                    *
    '**********************************************************************
    Private Sub ProcessUpdateSensorCalDateResponse(ByVal intMeterNo As Integer, _
                                                    ByRef strResponse As String)
        ' Status 0 is reported as a sensor error, any other value as an update.
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("SensorError", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SensorCalibration", Globalization.CultureInfo.CurrentCulture))
        Else
            MsgBox(FormMain.ResMgr.GetString("SensorUpdated", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SensorCalibration", Globalization.CultureInfo.CurrentCulture))
        End If

    End Sub

    'Set sensor cal interval response
    Private Sub ProcessSetSensorCalIntervalResponse(ByVal intMeterNo As Integer, _
                                                    ByRef strResponse As String)
        ' Any nonzero status counts as success; the messages reuse the meter configuration
        ' strings.
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("WriteMeterCfgFailure", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SensorCalibration", Globalization.CultureInfo.CurrentCulture))
        Else
            MsgBox(FormMain.ResMgr.GetString("WriteMeterCfgSuccess", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("SensorCalibration", Globalization.CultureInfo.CurrentCulture))
        End If

    End Sub


    '**********************************************************************
    '* Subroutine:   ProcessSetMeterCorrectionFactorResponse()            *
    '*                                                                    *
    '* Inputs:       intMeterNo - Meter #                                 *
    '*               strResponse - response from controller               *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This function processes all the data obtained from a *
    '*               sensor.                                              *
    '*                                                                    *
    '**********************************************************************
    Private Sub ProcessSetMeterCorrectionFactorResponse(ByVal intMeterNo As Integer, _
                                                        ByRef strResponse As String)

        ' On success the factor is read back, queued because this runs inside the reply wait, so
        ' the display shows what the meter returns.
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        If 0 = intStatus Then
            MsgBox(FormMain.ResMgr.GetString("WriteMeterCorrectionFactorFailure", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("MeterCorrectionFactor", Globalization.CultureInfo.CurrentCulture))
        Else
            MsgBox(FormMain.ResMgr.GetString("WriteMeterCorrectionFactorSuccess", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("MeterCorrectionFactor", Globalization.CultureInfo.CurrentCulture))
            Call GetMeterCorrectionFactor()
        End If

    End Sub

    '**********************************************************************
    '* Subroutine:   ProcessGetMeterCorrectionFactor()                    *
    '*                                                                    *
    '* Inputs:       intMeterNo - Meter #                                 *
    '*               strResponse - response from controller               *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This function processes all the data obtained from a *
    '*               sensor.                                              *
    '*                                                                    *
    '**********************************************************************
    Private Sub ProcessGetMeterCorrectionFactor(ByVal intMeterNo As Integer, _
                                                        ByRef strResponse As String)

        ' Field 1 is the factor itself, with no status field.
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        FormMain.DisplayDoubleMeterCorrectionFactor.Value.AsDouble = Double.Parse(strResponseData(1))

    End Sub

    Private Sub ProcessGetNoOfToolTestDataPoints(ByVal intMeterNo As Integer, _
                                                        ByRef strResponse As String)

        ' Field 1 is the count itself, with no status field.
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        FormMain.SevenSegmentIntegerRemoteToolTestDataPoints.Value.AsInteger = Integer.Parse(strResponseData(1))

    End Sub

    ''' <summary>
    ''' The local constants share names with the enum members. Case labels qualify them with
    ''' REMOTE_TOOL_TEST_RESPONSE, so they compare numbers, while the bare names after Return pick
    ''' the local strings. For example 5 gives "Tool test in progress", and 0 or 13 give "Unknown
    ''' response".
    ''' </summary>
    Private Function CvtRemoteToolTestResponse(ByVal intStatus As Integer) As String

        Const TOOL_TEST_DELETED_FROM_EEPROM As String = "Tool test deleted from EEPROM"
        Const TOOL_TEST_NOT_FOUND As String = "Tool test not found"
        Const TOOL_TEST_FOUND As String = "Tool test found"
        Const TOOL_TEST_NOT_IN_PROGRESS As String = "Tool test not in progress"
        Const TOOL_TEST_IN_PROGRESS As String = "Tool test in progress"
        Const TOOL_TEST_MUX_SENSOR_ERROR As String = "Mux sensor error"
        Const TOOL_TEST_INVALID As String = "Invalid tool test"
        Const TOOL_TEST_WRONG_SENSOR As String = "Wrong sensor installed"
        Const TOOL_TEST_NO_SENSOR As String = "No sensor installed"
        Const TOOL_TEST_OUT_OF_MEMORY As String = "Out of tool test memory"
        Const TOOL_TEST_LOW_MEMORY As String = "Warning - tool test memory low"
        Const TOOL_TEST_STARTED As String = "Tool test started"

        Select Case intStatus
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_DELETED_FROM_EEPROM
                Return (TOOL_TEST_DELETED_FROM_EEPROM)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_NOT_FOUND
                Return (TOOL_TEST_NOT_FOUND)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_FOUND
                Return (TOOL_TEST_FOUND)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_NOT_IN_PROGRESS
                Return (TOOL_TEST_NOT_IN_PROGRESS)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_IN_PROGRESS
                Return (TOOL_TEST_IN_PROGRESS)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_MUX_SENSOR_ERROR
                Return (TOOL_TEST_MUX_SENSOR_ERROR)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_INVALID
                Return (TOOL_TEST_INVALID)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_WRONG_SENSOR
                Return (TOOL_TEST_WRONG_SENSOR)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_NO_SENSOR
                Return (TOOL_TEST_NO_SENSOR)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_OUT_OF_MEMORY
                Return (TOOL_TEST_OUT_OF_MEMORY)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_LOW_MEMORY
                Return (TOOL_TEST_LOW_MEMORY)
            Case REMOTE_TOOL_TEST_RESPONSE.TOOL_TEST_STARTED
                Return (TOOL_TEST_STARTED)
            Case Else
                Return ("Unknown response")
        End Select

    End Function

    ''' <summary>
    ''' Select and start replies both show their status as text through CvtRemoteToolTestResponse.
    ''' </summary>
    Private Sub ProcessSelectToolTestResponse(ByVal intMeterNo As Integer, _
                                              ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        FormMain.DisplayStringRemoteToolTestResponse.Value.AsString = CvtRemoteToolTestResponse(intStatus)

    End Sub

    Private Sub ProcessStartToolTestResponse(ByVal intMeterNo As Integer, _
                                             ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")

        intStatus = Integer.Parse(strResponseData(1))

        FormMain.DisplayStringRemoteToolTestResponse.Value.AsString = CvtRemoteToolTestResponse(intStatus)

    End Sub

    ''' <summary>
    ''' Only status 1 counts as accepted.
    ''' </summary>
    Private Sub ProcessSelectLTTSensorResponse(ByVal intMeterNo As Integer, _
                                               ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus = 1 Then
            FormMain.DisplayStringRemoteToolTestResponse.Value.AsString = "Command accepted"
        Else
            FormMain.DisplayStringRemoteToolTestResponse.Value.AsString = "Command rejected"
        End If
    End Sub

    ''' <summary>
    ''' This and the following setting replies show "Command error" for any status other than 1 and
    ''' nothing on success.
    ''' </summary>
    Private Sub ProcessSetMeterModeResponse(ByVal intMeterNo As Integer, _
                                            ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Mode")
        End If
    End Sub

    Private Sub ProcessSetMeterFilterResponse(ByVal intMeterNo As Integer, _
                                              ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Filter")
        End If
    End Sub

    Private Sub ProcessSetMeterUnitsResponse(ByVal intMeterNo As Integer, _
                                              ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Units")
        End If
    End Sub

    Private Sub ProcessSetMuxPositionResponse(ByVal intMeterNo As Integer, _
                                              ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Mux Position")
        End If
    End Sub

    Private Sub ProcessSetMeterDirectionResponse(ByVal intMeterNo As Integer, _
                                                 ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Direction")
        End If
    End Sub

    Private Sub ProcessSetMeterSensitivityResponse(ByVal intMeterNo As Integer, _
                                                   ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Sensitivity")
        End If
    End Sub

    Private Sub ProcessSetMeterMinFirstPeakResponse(ByVal intMeterNo As Integer, _
                                                    ByRef strResponse As String)
        Dim intStatus As Integer
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        intStatus = Integer.Parse(strResponseData(1))
        If intStatus <> 1 Then
            MsgBox("Command error", MsgBoxStyle.Information, "Set Meter Min First Peak")
        End If
    End Sub


    '**********************************************************************
    '* Subroutine:   GetTorqueValueInNm()                                 *
    '*                                                                    *
    '* Inputs:       sngADCounts - AD Counts                              *
    '*                                                                    *
    '* Outputs:      GetTorqueValueInNm - Torque value (Nm)               *
    '*                                                                    *
    '* Description:  This routine  calculates what the torque value is    *
    '*               based on the current AD counts and sensor calibration*
    '*               data.                                                *
    '*                                                                    *
    '**********************************************************************
    Private Function GetTorqueValueInNm(ByVal sngADCounts As Single) As Single

        ' Piecewise linear: counts at or above ZeroPoint use the positive pair of lines, split at
        ' PosBreakpoint, others the negative pair, split at NegBreakpoint, and results within
        ' m_sngMinDisplayedTorque of zero become 0. With ZeroPoint 500, PosBreakpoint 2000,
        ' PosSlope1 0.01, PosOffset1 -5 and minimum 2, 1000 counts give 5, and 600 counts give 1,
        ' shown as 0.
        Dim sngTorque As Single = 0.0F

        If sngADCounts >= CalibrationData.ZeroPoint Then
            ' A count exactly at PosBreakpoint stays on the first segment.
            If sngADCounts > CalibrationData.PosBreakpoint Then
                sngTorque = sngADCounts * CalibrationData.PosSlope2 + CalibrationData.PosOffset2
            Else
                sngTorque = sngADCounts * CalibrationData.PosSlope1 + CalibrationData.PosOffset1
            End If

            If sngTorque < m_sngMinDisplayedTorque Then
                sngTorque = 0
            End If
        Else
            ' Mirrors the positive side: a count exactly at NegBreakpoint stays on the first
            ' segment.
            If sngADCounts < CalibrationData.NegBreakpoint Then
                sngTorque = sngADCounts * CalibrationData.NegSlope2 + CalibrationData.NegOffset2
            Else
                sngTorque = sngADCounts * CalibrationData.NegSlope1 + CalibrationData.NegOffset1
            End If

            If sngTorque > -m_sngMinDisplayedTorque Then
                sngTorque = 0
            End If
        End If

        GetTorqueValueInNm = sngTorque
    End Function

    '**********************************************************************

    Private Sub ProcessDatapoint(ByRef strDataBuffer As String)

        ' Decodes one streaming frame of 8 hex digits, four for the A/D count and four for the
        ' angle; frames of any other length are dropped silently. Each sample is stored, and every
        ' m_intNoOfPointsToAvg samples their average is plotted.
        Dim intADCounts As Integer
        Dim intAngle As Integer
        Dim sngADCounts As Single
        Dim sngTorqueInNm As Single

        Try
            If strDataBuffer.Length = 8 Then

                ' Short.Parse with HexNumber reads the digits as 16-bit two's complement, so
                ' "FFFE" is -2 and "0100" is 256.
                intADCounts = Short.Parse(strDataBuffer.Substring(0, 4), Globalization.NumberStyles.HexNumber)
                intAngle = Short.Parse(strDataBuffer.Substring(4, 4), Globalization.NumberStyles.HexNumber)

                sngADCounts = NormalizedADCounts(CalibrationData.SensorType, intADCounts)

                sngTorqueInNm = GetTorqueValueInNm(sngADCounts)

                sngTorqueInNm = CvtFromNm(sngTorqueInNm, CalibrationData.Units)

                ' Upper bound count + 1 keeps one spare slot: after the first sample each array
                ' has 2 slots, one used.
                ReDim Preserve m_dblTorqueDatapoints(m_intNoOfDataPoints + 1)
                ReDim Preserve m_intAngleDatapoints(m_intNoOfDataPoints + 1)

                m_dblTorqueDatapoints(m_intNoOfDataPoints) = sngTorqueInNm
                m_intAngleDatapoints(m_intNoOfDataPoints) = intAngle
                m_intNoOfDataPoints += 1

                m_sngTorqueAvg += sngTorqueInNm
                m_intTorqueAvgCtr += 1

                ' With 4 samples per average, samples 2, 2, 3 and 1 sum to 8 and plot 2.
                If m_intTorqueAvgCtr >= m_intNoOfPointsToAvg Then
                    m_sngTorqueAvg /= m_intNoOfPointsToAvg

                    ' A zero average adds a single 0 point after a nonzero run and nothing for
                    ' later zeros, and the first nonzero average after zeros is preceded by a 0
                    ' point so the trace rises from the baseline. X advances per plotted point, so
                    ' skipped zero stretches take no plot time.
                    If m_sngTorqueAvg = 0 Then  'Check for zero value

                        If m_blnDataPointGraphed Then

                            FormMain.Plot1.Channels(0).AddXY(m_intNoOfGraphPoints * m_dblTimePerPoint, 0)
                            m_intNoOfGraphPoints += 1
                            m_blnDataPointGraphed = False
                        End If
                    Else

                        If (m_blnDataPointGraphed = False) Then

                            FormMain.Plot1.Channels(0).AddXY(m_intNoOfGraphPoints * m_dblTimePerPoint, 0)
                            m_intNoOfGraphPoints += 1
                            m_blnDataPointGraphed = True

                        End If

                        FormMain.Plot1.Channels(0).AddXY(m_intNoOfGraphPoints * m_dblTimePerPoint, m_sngTorqueAvg)
                        m_intNoOfGraphPoints += 1
                    End If

                    m_sngTorqueAvg = 0
                    m_intTorqueAvgCtr = 0
                End If

            End If
        Catch e As Exception
            ' The stop command is queued here, since the wait for the logging reply is still open;
            ' clearing m_blnDataLogging is what ends the GetStreamingData loop.
            Call StopDataLogging()
            FormMain.m_blnDataLogging = False
            FormMain.btnStartDataLogging.Text = FormMain.ResMgr.GetString("Start", Globalization.CultureInfo.CurrentCulture)   ' "Start"
            MsgBox(e.Message, MsgBoxStyle.Exclamation, "ProcessDataPoint")
        End Try

    End Sub


    '**********************************************************************
    '* Function:     StoreStreamingData                                   *
    '*                                                                    *
    '* Inputs:       None                                                 *
    '*                                                                    *
    '* Outputs:      None                                                 *
    '*                                                                    *
    '* Description:  This function saves streaming data to a file.        *
    '*                                                                    *
    '* Notes:                                                             *
    '*                                                                    *
    '**********************************************************************
    Public Function StoreStreamingData() As Boolean

        ' Writes the logged samples to a CSV file in the operator's folder and returns True, also
        ' when there is nothing to write. Any exception is shown and returns False.
        Dim sw As StreamWriter
        Dim strPathFilename As String
        Dim strPath As String
        Dim strDateTime As String
        Dim intIndex As Integer

        Try
            If m_intNoOfDataPoints <> 0 Then
                ' The folder is Application.UserAppDataPath, then Streaming Data Files, then the
                ' operator ID, created if missing.
                strPath = Application.UserAppDataPath & STREAMING_DATA_DIR & FormMain.EditStringOperatorID.Value.AsString & "\"
                If Not Directory.Exists(strPath) Then
                    Directory.CreateDirectory(strPath)
                End If

                strDateTime = Now.ToString()

                ' Slashes and colons from the date and time text are not allowed in file names, so
                ' they become hyphens; the same text heads the file.
                strDateTime = Replace(strDateTime, "/", "-")
                strDateTime = Replace(strDateTime, ":", "-")

                strPathFilename = strPath & CalibrationData.SensorModel & " " & CalibrationData.SerialNo & " " & strDateTime & ".csv"

                sw = File.CreateText(strPathFilename)

                sw.WriteLine("Test Time: " & strDateTime)
                sw.WriteLine("Sensor Model:      " & CalibrationData.SensorModel)
                sw.WriteLine("Sensor Serial No.: " & CalibrationData.SerialNo)
                sw.WriteLine("# of Datapoints:   " & m_intNoOfDataPoints.ToString())

                ' One row per sample: torque, separator, angle. The writer formats the torque in
                ' the current culture, so decimal-comma cultures use ";" as the column separator,
                ' giving "12,5;90" instead of "12.5,90".
                For intIndex = 0 To m_intNoOfDataPoints - 1

                    sw.Write(m_dblTorqueDatapoints(intIndex))

                    Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                        Case ","
                            sw.Write(";")
                        Case Else
                            sw.Write(",")
                    End Select

                    sw.WriteLine(m_intAngleDatapoints(intIndex))
                Next
                sw.Flush()
                sw.Close()
            End If

            Return (True)

        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, "Store Streaming Data")
            Return (False)
        End Try

    End Function

    '**********************************************************************
    '* Function:     ProcessResponse                                      *
    '*                                                                    *
    '* Inputs:       intPortNo - comm port # connected to meter           *
    '*               intMeterNo - meter #                                 *
    '*               strResponse - response from controller               *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This function processes all the data obtained from a *
    '*               meter                                                *
    '*                                                                    *
    '**********************************************************************

    Private Function ProcessResponse(ByVal intPortNo As Integer, _
                                      ByVal intMeterNo As Integer, _
                                      ByRef strResponse As String) As Boolean

        ' Dispatches one complete frame on its first comma field and returns True when the letter
        ' is known. An unknown letter purges the receive buffer and returns False, so ProcessInput
        ' does not count it as the reply and the wait runs on until a known frame arrives or the
        ' timeout ends it.
        Dim blnProcessed As Boolean = True
        Dim strResponseData() As String

        strResponseData = Split(strResponse, ",")
        Select Case strResponseData(0)

            ' A plain acknowledgement counts as the reply with nothing else to do.
            Case VALID_CMD_RESPONSE

            Case INVALID_CMD_RESPONSE 'Command error
                MsgBox(FormMain.ResMgr.GetString("InvalidCommandResponseFromMeter", Globalization.CultureInfo.CurrentCulture) & intMeterNo.ToString, _
                       MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("CommunicationsError", Globalization.CultureInfo.CurrentCulture))
                If Calibration_Logic.CalibrationInProgress() Then 'Check if in calibration!!
                    Calibration_Logic.blnAbortCalibration = True
                End If

            Case GET_FIRMWARE_REVISION 'Get firmware revisiion

                Call ProcessFirmwareRevision(intMeterNo, strResponse)

            Case STATUS_RESPONSE '-- Get status

                Call ProcessStatusResponse(intMeterNo, strResponse)

            Case READ_SENSOR_CALIBRATION_DATA1

                Call ProcessReadSensorCalibrationData1Response(intMeterNo, strResponse)

            Case READ_SENSOR_CALIBRATION_DATA2

                Call ProcessReadSensorCalibrationData2Response(intMeterNo, strResponse)

                ' The calibration data form opens after any part 2 reply, whatever its status,
                ' unless logging is on. Clearing the wait flag and Timer2 first lets SendData
                ' transmit directly while the modal form is open.
                If Not FormMain.m_blnDataLogging Then 'Only display if not streaming otherwise will corrupt streaming
                    m_blnWaitingForResponse = False
                    FormMain.Timer2.Enabled = False

                    'display the form
                    Dim frmCalData As FormCalData = New FormCalData
                    frmCalData.ShowDialog()
                    frmCalData.Dispose()

                End If

            Case WRITE_SENSOR_CALIBRATION_DATA1

                Call ProcessWriteSensorCalibrationDataResponse(intMeterNo, strResponse)

            Case WRITE_SENSOR_CALIBRATION_DATA2

                Call ProcessWriteSensorCalibrationDataResponse(intMeterNo, strResponse)

            Case SET_TRANSDUCER_TYPE

                Call ProcessSetTransducerTypeResponse(intMeterNo, strResponse)

            Case DELETE_TOOL_CALIBRATION

                Call ProcessDeleteToolCalibration(intMeterNo, strResponse)

            Case WRITE_TOOL_TEST

                Call ProcessWriteToolTestResponse(intMeterNo, strResponse)

            Case DELETE_TOOL_TEST

                Call ProcessDeleteToolTest(intMeterNo, strResponse)

            Case GET_FIRST_TOOL_TEST_HEADER
                Call ProcessGetToolTestHeader(intMeterNo, strResponse)

            Case GET_NEXT_TOOL_TEST_HEADER
                Call ProcessGetToolTestHeader(intMeterNo, strResponse)

            Case GET_FIRST_TOOL_TEST_DATA_POINT
                Call ProcessGetToolTestDataPoint(intMeterNo, strResponse)

            Case GET_NEXT_TOOL_TEST_DATA_POINT
                Call ProcessGetToolTestDataPoint(intMeterNo, strResponse)

            Case WRITE_METER_CALIBRATION_DATA

                Call ProcessWriteMeterCalibrationDataResponse(intMeterNo, strResponse)

            Case READ_METER_CALIBRATION_DATA

                Call ProcessReadMeterCalibrationDataResponse(intMeterNo, strResponse)

            Case DATA_LOG_STARTED

                Call ProcessDataLogStarted()

            Case WRITE_MUX_1_WIRE

                Call ProcessWriteMux1Wire(intMeterNo, strResponse)

            Case REAL_TIME_REQUEST

                Call ProcessRealtimeData(intMeterNo, strResponse)

            Case SET_SYSTEM_CFG

                Call ProcessSetSystemCfg(intMeterNo, strResponse)

            Case GET_SYSTEM_CFG

                Call ProcessGetSystemCfg(intMeterNo, strResponse)

            Case GET_FIRST_TOOL_TEST_NAME

                Call ProcessGetToolTestName(intMeterNo, strResponse)

            Case GET_NEXT_TOOL_TEST_NAME

                Call ProcessGetToolTestName(intMeterNo, strResponse)

            Case GET_SENSOR_MODEL

                Call ProcessGetSensorModel(intMeterNo, strResponse)

            Case UPDATE_SENSOR_CAL_DATE

                Call ProcessUpdateSensorCalDateResponse(intMeterNo, strResponse)

            Case SET_SENSOR_CALIBRATION_INTERVAL

                Call ProcessSetSensorCalIntervalResponse(intMeterNo, strResponse)

            Case SET_METER_CORRECTION_FACTOR

                Call ProcessSetMeterCorrectionFactorResponse(intMeterNo, strResponse)

            Case GET_METER_CORRECTION_FACTOR

                Call ProcessGetMeterCorrectionFactor(intMeterNo, strResponse)

            Case SELECT_TOOL_TEST

                Call ProcessSelectToolTestResponse(intMeterNo, strResponse)

            Case START_TOOL_TEST

                Call ProcessStartToolTestResponse(intMeterNo, strResponse)


            Case GET_NO_OF_TOOL_TEST_DATA_POINTS

                Call ProcessGetNoOfToolTestDataPoints(intMeterNo, strResponse)

            Case SELECT_LTT_SENSOR

                Call ProcessSelectLTTSensorResponse(intMeterNo, strResponse)

            Case SET_METER_MODE

                Call ProcessSetMeterModeResponse(intMeterNo, strResponse)

            Case SET_FILTER

                Call ProcessSetMeterFilterResponse(intMeterNo, strResponse)

            Case SET_UNITS

                Call ProcessSetMeterUnitsResponse(intMeterNo, strResponse)

            Case SET_MUX_POSITION

                Call ProcessSetMuxPositionResponse(intMeterNo, strResponse)

            Case SET_DIRECTION

                Call ProcessSetMeterDirectionResponse(intMeterNo, strResponse)

            Case SET_SENSITIVITY

                Call ProcessSetMeterSensitivityResponse(intMeterNo, strResponse)

            Case SET_MIN_FIRST_PEAK

                Call ProcessSetMeterMinFirstPeakResponse(intMeterNo, strResponse)


            ' Purging drops whatever else arrived along with the unknown frame.
            Case Else
                blnProcessed = False
                FT_Purge(m_intUSBHandles(m_intCurrentMeter), FT_PURGE_RX)

        End Select

        Return (blnProcessed)
    End Function

    ''' <summary>
    ''' Frame assembler fed one character at a time by WaitForResponse. LF starts a new frame and
    ''' discards any partial one; CR hands the frame to ProcessResponse; other characters are
    ''' appended only inside a frame. A CR with no open frame, and any bytes before the first LF,
    ''' are ignored.
    ''' </summary>
    Private Sub ProcessInput(ByVal intPortNo As Integer, _
                               ByVal intMeterNo As Integer, _
                               ByVal bytNewChar As Char)

        '-- Note: We know the response is valid, no need to check address etc

        Select Case bytNewChar
            Case Chr(&HA) 'its  a LF,indication start of message
                m_strResponse = String.Empty
                m_blnMsgInProgress = True
            Case Chr(&HD) 'its  a CR, indication end of message
                If m_blnMsgInProgress Then 'can't get more than 1 CR per message
                    ' Only a recognised frame sets m_blnResponseReceived, but the LED turns green
                    ' for any complete frame.
                    If ProcessResponse(intPortNo, intMeterNo, m_strResponse) Then 'process the msg
                        m_blnResponseReceived = True
                    End If
                    m_blnMsgInProgress = False
                    FormMain.LedCommunications.Indicator.ColorActive = Color.Lime

                End If

            Case Else 'its a normal character
                If m_blnMsgInProgress Then
                    m_strResponse = m_strResponse & bytNewChar
                End If

        End Select
    End Sub

    'Function:  WaiForResponse
    'Description:   Obtains characters from USB port until an EOF is found,
    '               TIMEOUT,PAUSE, or m_blnShutdown flag is set.
    Public Function WaitForResponse(ByVal intPortNo As Integer, _
                                     ByVal intMeterNo As Integer, _
                                     ByVal intTimeout As Integer) As Boolean

        ' Polls the receive queue, reads one byte per pass into ProcessInput and calls DoEvents
        ' every pass, until a recognised frame, shutdown or timeout. Returns False on shutdown
        ' even if a frame arrived, and otherwise whether a frame was recognised.
        Dim intBytesInReadQueue As Integer
        Dim Buffer As String
        Dim ReadByte As Char
        Dim ReadByteAry() As Char

        ' A 100-character scratch string handed to FT_Read_String; only its first character is
        ' used.
        Buffer = Microsoft.VisualBasic.Space(100)
        m_strResponse = String.Empty
        m_blnResponseReceived = False
        m_blnMsgInProgress = False
        ' From here until the loop ends, SendData queues instead of transmitting, including calls
        ' from reply handlers and from UI events run by DoEvents.
        m_blnWaitingForResponse = True

        ' The read timeout follows the message timeout, and the write timeout is 2 ms.
        FT_SetTimeouts(intPortNo, intTimeout, 2)
        m_blnMsgTimeout = False
        ' Timer2 is armed with the same interval; CommTimeout setting m_blnMsgTimeout is what ends
        ' a silent wait.
        FormMain.Timer2.Interval = intTimeout
        FormMain.Timer2.Enabled = True

        While Not (m_blnResponseReceived Or m_blnShutdown Or m_blnMsgTimeout)

            FT_Status = D2XX_Unit_NET.FT_GetQueueStatus(intPortNo, intBytesInReadQueue)

            ' Each byte restarts Timer2, so the timeout bounds the gap between bytes, not the
            ' whole reply. At 19200 baud with 10 bits per byte a 60-byte reply takes about 31 ms,
            ' and a slower reply still succeeds as long as no gap reaches the interval.
            If (Not intBytesInReadQueue = 0) Then
                FormMain.Timer2.Enabled = False
                FormMain.Timer2.Interval = intTimeout

                m_blnMsgTimeout = False
                FormMain.Timer2.Enabled = True
                FT_Status = D2XX_Unit_NET.FT_Read_String(intPortNo, Buffer, 1, intBytesInReadQueue)
                ReadByteAry = Buffer.ToCharArray(0, 1)

                ReadByte = ReadByteAry(0)

                ProcessInput(intPortNo, intMeterNo, ReadByte)

            End If

            ' DoEvents keeps timers and the UI running during the wait, so user actions can call
            ' SendData while a reply is pending.
            Application.DoEvents()

        End While
        m_blnWaitingForResponse = False
        FormMain.Timer2.Enabled = False

        If m_blnShutdown Then
            Return (False)
        Else
            Return (m_blnResponseReceived)
        End If

    End Function


    ''' <summary>
    ''' One attempt: clears stale received bytes, writes the whole command, then waits for the
    ''' reply. A write error or a short write returns False without waiting.
    ''' </summary>
    Public Function SendMsg(ByVal intPortNo As Integer, _
                             ByVal intMeterNo As Integer, _
                             ByVal strCmdString As String, _
                             ByVal intTimeout As Integer) As Boolean

        Dim intBytesWritten As Integer = 0

        ' Purging first keeps bytes left over from an earlier reply from being read as part of
        ' this one.
        FT_Purge(intPortNo, FT_PURGE_RX)

        If 0 <> FT_Write_String(intPortNo, strCmdString, strCmdString.Length, intBytesWritten) Or _
            (intBytesWritten <> strCmdString.Length) Then

            Return (False)
        End If


        Return (WaitForResponse(intPortNo, intMeterNo, intTimeout))

    End Function

    ''' <summary>
    ''' Retries SendMsg up to MAX_RETRIES times and returns True on the first success. After 10
    ''' failures a meter number other than -1 goes offline; with a 200 ms timeout ten silent
    ''' attempts take roughly 2 s.
    ''' </summary>
    Public Function TransmitData(ByVal intPortNo As Integer, _
                                  ByVal intMeterNo As Integer, _
                                  ByVal strCmdString As String, _
                                  ByVal intTimeout As Integer) As Boolean

        Dim intRetry As Integer

        For intRetry = 0 To MAX_RETRIES - 1

            If SendMsg(intPortNo, intMeterNo, strCmdString, intTimeout) Then

                Return (True)
            End If
        Next

        If intMeterNo <> -1 Then
            Call GoOffline(intMeterNo)
        End If

        Return (False)
    End Function

    ''' <summary>
    ''' Entry point for requests. With no wait open it transmits now and returns the outcome; during
    ''' a wait it queues a Msg and returns True, so True does not mean the meter answered. Queued
    ''' requests are sent later by CheckMeterComm in arrival order.
    ''' </summary>
    Public Function SendData(ByVal intPortNo As Integer, _
                             ByVal intMeterNo As Integer, _
                             ByVal strCmdString As String, _
                             ByVal intTimeout As Integer) As Boolean

        Dim objMsg As Msg

        If m_blnWaitingForResponse = False Then
            Return (TransmitData(intPortNo, intMeterNo, strCmdString, intTimeout))
        Else
            objMsg = New Msg(intPortNo, intMeterNo, strCmdString, intTimeout)
            m_MsgQueue.Enqueue(objMsg)
            Return (True)
        End If


    End Function

    ''' <summary>
    ''' Acts only on an ONLINE meter: marks it OFFLINE_ERROR, shows "XXX" as the revision and turns
    ''' the LED red. CheckMeterComm then asks for the revision until a reply brings it back ONLINE.
    ''' </summary>
    Public Sub GoOffline(ByVal intMeterNo As Integer)

        If (MeterOnline(intMeterNo)) Then 'if the meter was online,previously set the state to offline
            m_intComStatus(intMeterNo) = OFFLINE_ERROR
            FormMain.UpdateRevisionDisplay("XXX")
            FormMain.LedCommunications.Indicator.ColorActive = Color.Red
        End If


    End Sub

    ''' <summary>
    ''' OFFLINE and OFFLINE_ERROR both count as offline.
    ''' </summary>
    Public Function MeterOnline(ByVal intMeterNo As Integer) As Boolean

        If (m_intComStatus(intMeterNo) = ONLINE) Then
            Return (True)
        Else
            Return (False)
        End If


    End Function

    Public Function WaitingForResponse() As Boolean

        Return (m_blnWaitingForResponse)

    End Function

    ''' <summary>
    ''' Does one step per call, in priority order: a revision request for an offline meter, or, only
    ''' with no wait open, the oldest queued message, a configuration read, a realtime poll while
    ''' the realtime form exists, the next name download or test delete step, or a status poll when
    ''' not logging. Later items wait until earlier ones are done, so status polls stop while names
    ''' download.
    ''' </summary>
    Public Sub CheckMeterComm()

        Dim objMsg As Msg

        If (Not MeterOnline(m_intCurrentMeter)) Then
            ' An offline meter is only asked for its revision, and the reply marks it ONLINE.
            SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_FIRMWARE_REVISION & Chr(13), MSG_TIMEOUT)
        Else

            If Not m_blnWaitingForResponse Then 'no response

                If m_MsgQueue.Count <> 0 Then 'check msg queue
                    objMsg = CType(m_MsgQueue.Dequeue, Msg)
                    ' Sent through TransmitData directly, since the wait check SendData would make
                    ' is already known to be clear here.
                    TransmitData(objMsg.m_intPortNo, objMsg.m_intCtlrNo, objMsg.m_strMsgData, objMsg.m_intTimeout)
                ElseIf m_blnGetConfiguration Then
                    ' m_blnGetConfiguration is set by a revision reply from a newer meter and by a
                    ' successful configuration write, and cleared when the configuration reply
                    ' arrives.
                    SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_SYSTEM_CFG & Chr(13), MSG_TIMEOUT)
                ElseIf FormMain.m_frmRealtime IsNot Nothing Then
                    SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & REAL_TIME_REQUEST & Chr(13), MSG_TIMEOUT)
                ElseIf m_blnDownloadingToolTestNames Then
                    DownloadNextToolTestName()
                ElseIf m_blnDeletingToolTests Then
                    DeleteNextToolTest()
                Else
                    If FormMain.m_blnDataLogging = False Then
                        ' Polling pauses during data logging, since the port then carries data
                        ' point frames.
                        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & STATUS_REQUEST & Chr(13), MSG_TIMEOUT)
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Setting the flag ends WaitForResponse's loop with no reply, so SendMsg fails and
    ''' TransmitData retries.
    ''' </summary>
    Public Sub CommTimeout()

        m_blnMsgTimeout = True

    End Sub

    ''' <summary>
    ''' True when no deferred message is pending.
    ''' </summary>
    Public Function MsgQueueEmpty() As Boolean

        MsgQueueEmpty = IIf(m_MsgQueue.Count = 0, True, False)

    End Function

    '****************************************************************************
    '-- Supported Meter Functions
    '****************************************************************************

    Public Sub SendCalibrationData1(ByRef CalibrationData As Calibration_Logic.CALIBRATION_DATA)

        ' Builds the part 1 write: time stamp, model, serial, sensor type, angle transducer flag,
        ' range with two decimals, units code, then positive slope 1, offset 1 and slope 2 scaled
        ' by 1000 with ten decimals. In a decimal-comma culture each formatted comma is turned
        ' into a point before sending.
        Dim strData As String
        Dim strValue As String

        strData = Chr(&HA) 'LF
        ' No comma follows the command letter; the first field starts right after it.
        strData = strData & WRITE_SENSOR_CALIBRATION_DATA1
        strData = strData & CalibrationData.TimeStamp & ","
        strData = strData & CalibrationData.SensorModel & ","
        strData = strData & CalibrationData.SerialNo & ","
        strData = strData & CalibrationData.SensorType.ToString() & ","
        strData = strData & CalibrationData.AngleTransducer.ToString() & ","

        ' A range of 150 gives "150.00", and "150,00" in a decimal-comma culture is turned back
        ' into "150.00".
        strValue = String.Format("{0:F2}", CalibrationData.Range)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData = strData & strValue & ","
        strData = strData & CalibrationData.Units.ToString() & ","

        ' Slopes and offsets go out multiplied by 1000: a PosSlope1 of 0.015625 is sent as
        ' "15.6250000000".
        strValue = String.Format("{0:F10}", CalibrationData.PosSlope1 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strValue = String.Format("{0:F10}", CalibrationData.PosOffset1 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strValue = String.Format("{0:F10}", CalibrationData.PosSlope2 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue
        strData = strData & Chr(&HD) 'CR

        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, strData, MSG_TIMEOUT)

    End Sub

    Public Sub SendCalibrationData2(ByRef CalibrationData As Calibration_Logic.CALIBRATION_DATA)

        ' Part 2 in the same format: positive offset 2, positive breakpoint, negative slopes and
        ' offsets scaled by 1000 with ten decimals, negative breakpoint, both deadbands and the
        ' zero point, the integers as plain digits.
        Dim strData As String
        Dim strValue As String

        strData = Chr(10) 'LF
        strData = strData & WRITE_SENSOR_CALIBRATION_DATA2

        strValue = String.Format("{0:F10}", CalibrationData.PosOffset2 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strData = strData & CalibrationData.PosBreakpoint.ToString() & ","

        strValue = String.Format("{0:F10}", (CalibrationData.NegSlope1) * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strValue = String.Format("{0:F10}", CalibrationData.NegOffset1 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strValue = String.Format("{0:F10}", CalibrationData.NegSlope2 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","

        strValue = String.Format("{0:F10}", CalibrationData.NegOffset2 * 1000.0R)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select
        strData = strData & strValue & ","
        strData = strData & CalibrationData.NegBreakpoint.ToString() & ","
        strData = strData & CalibrationData.PosDeadbandCounts.ToString() & ","
        strData = strData & CalibrationData.NegDeadbandCounts.ToString() & ","
        strData = strData & CalibrationData.ZeroPoint.ToString()
        strData = strData & Chr(&HD) 'CR


        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, strData, MSG_TIMEOUT)

    End Sub

    Public Sub ReadCalibrationData1()
        ' Its reply requests part 2, whose reply opens the calibration data form.
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & READ_SENSOR_CALIBRATION_DATA1 & Chr(13), LONG_MSG_TIMEOUT)
    End Sub

    Public Sub ReadCalibrationData2()
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & READ_SENSOR_CALIBRATION_DATA2 & Chr(13), LONG_MSG_TIMEOUT)
    End Sub

    Public Sub SendUpdateCalDate(ByRef strCalDate As String)
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & UPDATE_SENSOR_CAL_DATE & strCalDate & Chr(13), MSG_TIMEOUT)
    End Sub

    ''' <summary>
    ''' The type follows the letter as decimal digits, so 1 is sent as LF, "K1", CR.
    ''' </summary>
    Public Sub SendTransducerType(ByVal TransducerType As Integer)
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_TRANSDUCER_TYPE & TransducerType.ToString & Chr(13), MSG_TIMEOUT)
    End Sub

    Public Function SendCalibrationMode(ByVal CalMode As Integer) As Boolean
        Return (SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & CALIBRATION_MODE & CalMode.ToString & Chr(13), MSG_TIMEOUT))
    End Function

    ''' <summary>
    ''' Model and serial follow the letter, separated by a comma.
    ''' </summary>
    Public Sub DeleteCalibration(ByRef Model As String, ByRef SerialNo As String)
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & DELETE_TOOL_CALIBRATION & Model & "," & SerialNo & Chr(13), MSG_TIMEOUT)
    End Sub

    Public Sub SendToolTestData()
        ' Builds a tool test definition from the tool test page and sends it with the 1000 ms
        ' timeout. Torque limits and thresholds are converted to Nm with CvtToNm, and decimals get
        ' a point in decimal-comma cultures. Fields for newer meters are added only when the
        ' reported revision reaches NEW_FIRMWARE_VERSION, so the field count depends on the meter.
        Dim dblTorqueInNm As Double
        Dim strValue As String

        Dim strData As String = Chr(&HA)
        strData = strData & WRITE_TOOL_TEST
        strData = strData & FormMain.EditStringToolTestName.Value.AsString & ","
        strData = strData & FormMain.EditStringToolTestsSensorModel.Value.AsString & ","    'Model
        strData = strData & FormMain.EditStringToolTestsToolSerialNo.Value.AsString & ","   'ToolSerialNo
        strData = strData & FormMain.cbMode.SelectedIndex.ToString & ","

        ' Units code as the meter uses it: a torque index as it stands, a force index offset by
        ' NO_OF_TORQUE_SENSOR_UNITS, the same encoding that calibration data part 1 is decoded
        ' with.
        If FormMain.cbToolTestSensorType.SelectedIndex = TORQUE_SENSOR Then
            strData = strData & FormMain.cbToolTestUnits.SelectedIndex.ToString & ","
        Else
            strData = strData & (FormMain.cbToolTestUnits.SelectedIndex + NO_OF_TORQUE_SENSOR_UNITS).ToString & ","
        End If

        strData = strData & FormMain.cbFilter.SelectedIndex.ToString & ","

        dblTorqueInNm = CvtToNm(FormMain.EditDoubleLowTolerance.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)

        ' ToString uses the current culture, so 12,5 is turned into 12.5 below.
        strValue = dblTorqueInNm.ToString

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData = strData & strValue & ","

        dblTorqueInNm = CvtToNm(FormMain.EditDoubleHighTolerance.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)
        strValue = dblTorqueInNm.ToString

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData = strData & strValue & ","
        strData = strData & FormMain.cbAutoClearMode.SelectedIndex.ToString & ","
        ' Sent as the combo box text rather than an index.
        strData = strData & FormMain.cbAutoClearTime.Text & ","

        'New firmware 1.01 parameters
        strData = strData & FormMain.cbDirection.SelectedIndex.ToString & ","
        strData = strData & FormMain.cbSensitivity.SelectedIndex.ToString & ","
        strData = strData & FormMain.NumericUpDownMinFirstPeak.Value.ToString & ","
        'New firmware
        If m_strMeterFirmwareVersion >= NEW_FIRMWARE_VERSION Then
            ' The angle encoder field sits mid-message, so for older meters every later field
            ' moves one position earlier.
            strData = strData & FormMain.cbAngleEncoder.SelectedIndex.ToString & ","
        End If

        strValue = FormMain.EditDoubleAngleSetupAngleThreshold.Value.AsString

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData += strValue & ","

        strValue = FormMain.EditDoubleTA_AngleThreshold.Value.AsString

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData += strValue & ","

        dblTorqueInNm = CvtToNm(FormMain.EditDoubleTA_TorqueThreshold.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)
        strValue = dblTorqueInNm.ToString

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData += strValue & ","

        strData += FormMain.cbAllowAngleRatchet.SelectedIndex.ToString & ","
        strData += FormMain.cbAnglePolarity.SelectedIndex.ToString & ","

        ' Six more fields for newer meters: bolt audit and spindle audit torque thresholds in Nm,
        ' the spindle audit angle thresholds as shown, and the number of data points.
        If m_strMeterFirmwareVersion >= NEW_FIRMWARE_VERSION Then

            dblTorqueInNm = CvtToNm(FormMain.EditDoubleBoltAuditInitialThreshold.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)
            strValue = dblTorqueInNm.ToString

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strValue = strValue.Replace(",", ".")
            End Select

            strData += strValue & ","

            dblTorqueInNm = CvtToNm(FormMain.EditDoubleBoltAuditFinalThreshold.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)
            strValue = dblTorqueInNm.ToString

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strValue = strValue.Replace(",", ".")
            End Select

            strData += strValue & ","

            dblTorqueInNm = CvtToNm(FormMain.EditDoubleSpindleAuditInitialTorqueThreshold.Value.AsDouble, FormMain.cbToolTestUnits.SelectedIndex, FormMain.cbToolTestSensorType.SelectedIndex)
            strValue = dblTorqueInNm.ToString

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strValue = strValue.Replace(",", ".")
            End Select

            strData += strValue & ","

            strValue = FormMain.EditDoubleSpindleAuditLowAngleThreshold.Value.AsString

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strValue = strValue.Replace(",", ".")
            End Select

            strData += strValue & ","


            strValue = FormMain.EditDoubleSpindleAuditHighAngleThreshold.Value.AsString

            Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    strValue = strValue.Replace(",", ".")
            End Select

            strData += strValue & ","


            strValue = FormMain.EditIntegerToolTestsNoOfDatapoints.Value.AsString

            strData += strValue & ","

        End If

        ' Every field, including the last, ends in a comma before the CR.
        strData += Chr(&HD)

        Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, strData, TOOL_TEST_DATA_MSG_TIMEOUT)

    End Sub

    Public Sub ClearToolDataMemory()
        Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & CLEAR_TOOL_TEST_DATA & Chr(13), MSG_TIMEOUT)
    End Sub

    ''' <summary>
    ''' Starts the results download chain described at ProcessGetToolTestHeader. The cursor stays
    ''' busy until the end-of-list header reply resets it, or is reset here at once if the request
    ''' failed after all retries.
    ''' </summary>
    Public Sub DownloadResults()

        FormMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
        m_intResultsReceived = 0

        ' True can also mean the request was only queued.
        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_FIRST_TOOL_TEST_HEADER & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture))
            FormMain.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Only arms the flag; the requests are sent by CheckMeterComm through
    ''' DownloadNextToolTestName, one per idle pass.
    ''' </summary>
    Public Sub StartDownloadingToolTestNames()

        m_intToolTestsReceived = 0
        m_blnDownloadingToolTestNames = True
        FormMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub DownloadNextToolTestName()
        ' The first request uses the FIRST letter and later ones NEXT, chosen by how many names
        ' have arrived. A send that fails after all retries abandons the download.
        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & CChar(IIf(m_intToolTestsReceived = 0, GET_FIRST_TOOL_TEST_NAME, GET_NEXT_TOOL_TEST_NAME)) & Chr(13), MSG_TIMEOUT) Then
            FormMain.Cursor = System.Windows.Forms.Cursors.Default
            m_blnDownloadingToolTestNames = False
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("DownloadResults", Globalization.CultureInfo.CurrentCulture))
        End If
    End Sub

    ''' <summary>
    ''' Fields end with a trailing comma, and the 1000 ms tool test timeout applies.
    ''' </summary>
    Public Function DeleteToolTest(ByRef TestName As String, ByRef SensorModel As String, ByRef ToolSerialNo As String) As Boolean

        Return (SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & DELETE_TOOL_TEST & TestName & "," & SensorModel & "," & ToolSerialNo & "," & Chr(13), TOOL_TEST_DATA_MSG_TIMEOUT))

    End Function


    ''' <summary>
    ''' Like the name download, this only arms a flag for CheckMeterComm; m_frmToolTestInfo must be
    ''' set, meaning the tool test list form must be open.
    ''' </summary>
    Public Sub StartDeletingToolTests()
        m_blnDeletingToolTests = True
    End Sub

    ''' <summary>
    ''' Asks the list form for its next delete. When it reports none left, restores the form's
    ''' buttons, enabling list actions only if rows remain, and stops the cycle.
    ''' </summary>
    Public Sub DeleteNextToolTest()
        If Not m_frmToolTestInfo.DeleteNextToolTest() Then
            m_frmToolTestInfo.Cursor = System.Windows.Forms.Cursors.Default
            m_frmToolTestInfo.btnDeleteTests.Enabled = IIf(m_frmToolTestInfo.FpSpread1.ActiveSheet.RowCount = 0, False, True)
            m_frmToolTestInfo.btnSelectAll.Enabled = IIf(m_frmToolTestInfo.FpSpread1.ActiveSheet.RowCount = 0, False, True)
            m_frmToolTestInfo.btnPrintList.Enabled = IIf(m_frmToolTestInfo.FpSpread1.ActiveSheet.RowCount = 0, False, True)
            m_frmToolTestInfo.btnExit.Enabled = True
            m_blnDeletingToolTests = False

        End If

    End Sub

    'Send Meter Calibration Data
    Public Sub SendMeterCalibrationData(ByRef CalibrationData As Meter_Calibration.METER_CALIBRATION_DATA)
        ' Writes time stamp, serial, bridge gain and offset, then brushless gain and offset, the
        ' gains with ten decimals. The write puts bridge first, while the read reply lists
        ' brushless first. Each attempt waits up to 300 ms.
        Dim strData As String
        Dim strValue As String

        strData = Chr(&HA) 'LF
        strData = strData & WRITE_METER_CALIBRATION_DATA
        strData = strData & CalibrationData.TimeStamp & ","
        strData = strData & CalibrationData.MeterSerialNo & ","

        strValue = String.Format("{0:F10}", CalibrationData.BridgeGain)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData = strData & strValue & ","
        strData = strData & CalibrationData.BridgeOffset.ToString & ","
        strValue = String.Format("{0:F10}", CalibrationData.BrushlessGain)

        Select Case Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Case ","
                strValue = strValue.Replace(",", ".")
        End Select

        strData = strData & strValue & ","
        strData = strData & CalibrationData.BrushlessOffset.ToString
        strData = strData & Chr(&HD) 'CR


        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, strData, 300)

    End Sub

    'Get Meter Calibration
    Public Sub GetMeterCalibration()

        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & READ_METER_CALIBRATION_DATA & Chr(13), MSG_TIMEOUT)

    End Sub

    Public Sub StartDataLogging()
        ' The DATA_LOG_STARTED reply starts the reading of data points.
        Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & START_DATA_LOGGING & Chr(13), MSG_TIMEOUT)
    End Sub

    ''' <summary>
    ''' Called while GetStreamingData runs, this is queued, because the wait for the logging reply
    ''' is still open; CheckMeterComm sends it after that loop ends.
    ''' </summary>
    Public Sub StopDataLogging()
        Call SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & STOP_DATA_LOGGING & Chr(13), MSG_TIMEOUT)
    End Sub

    Public Function SendMuxInfo(ByRef strSerialNo As String) As Boolean
        Return (SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & WRITE_MUX_1_WIRE & strSerialNo & Chr(13), LONG_MSG_TIMEOUT))
    End Function

    ''' <summary>
    ''' Reads data point frames with the same LF and CR framing as ProcessInput until
    ''' FormMain.m_blnDataLogging is cleared, passing each complete frame to ProcessDatapoint. It
    ''' runs nested in the reply wait and returns through it. Afterwards unread bytes are purged so
    ''' no data point fragments reach the next reply wait; an exception ends the loop with a
    ''' message, and the purge still runs.
    ''' </summary>
    Public Sub GetStreamingData()
        Dim BytesInQueue As Integer
        Dim buffer As String = Space(100)
        Dim strDataBuffer As String = String.Empty
        Dim ReadByteAry() As Char

        ' Shared with ProcessInput, which clears it again after this routine returns.
        m_blnMsgInProgress = False

        Try
            While FormMain.m_blnDataLogging

                FT_Status = D2XX_Unit_NET.FT_GetQueueStatus(m_intUSBHandles(m_intCurrentMeter), BytesInQueue)

                If (Not BytesInQueue = 0) Then

                    FT_Status = D2XX_Unit_NET.FT_Read_String(m_intUSBHandles(m_intCurrentMeter), buffer, 1, BytesInQueue)
                    ReadByteAry = buffer.ToCharArray(0, 1)

                    Select Case ReadByteAry(0)

                        Case Chr(&HA)   'Found start of datapoint
                            strDataBuffer = String.Empty
                            m_blnMsgInProgress = True
                        Case Chr(&HD)    'Found end of datapoint
                            If m_blnMsgInProgress Then
                                ProcessDatapoint(strDataBuffer)
                                m_blnMsgInProgress = False
                            End If
                        Case Else  'Datapoint is in progress, so store it!!
                            If m_blnMsgInProgress Then
                                strDataBuffer &= ReadByteAry(0)
                            End If

                    End Select
                End If

                Application.DoEvents()
            End While

        Catch e As Exception
            MsgBox(FormMain.ResMgr.GetString("ErrorCollectingStreamingData", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Get Streaming Data")
        End Try
        FT_Purge(m_intUSBHandles(m_intCurrentMeter), FT_PURGE_RX)

    End Sub

    ''' <summary>
    ''' Cfg is sent as decimal digits, so 2 is sent as "2".
    ''' </summary>
    Public Function SendMeterConfiguration(ByVal Cfg As Long) As Boolean

        Return (SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_SYSTEM_CFG & String.Format("{0}", Cfg) & Chr(13), MSG_TIMEOUT))

    End Function

    ''' <summary>
    ''' Shows a message if the request could not be sent after all retries; the model itself arrives
    ''' through ProcessGetSensorModel.
    ''' </summary>
    Public Function GetSensorModel() As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_SENSOR_MODEL & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("ReadSensorModel", Globalization.CultureInfo.CurrentCulture))

        End If


    End Function


    '**********************************************************************
    '* Subroutine:   UpdateSensorCalInterval()                            *
    '*                                                                    *
    '* Inputs:       intCalInterval - New cal interval (days)             *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This routine updates the current meter's sensor's    *
    '*               calibration interval.                                *
    '**********************************************************************
    Public Function UpdateSensorCalInterval(ByVal intCalInterval As Integer) As Boolean

        ' The interval follows the letter as decimal digits, and the reply is handled by
        ' ProcessSetSensorCalIntervalResponse.
        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_SENSOR_CALIBRATION_INTERVAL & intCalInterval.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("CommunicationsError", Globalization.CultureInfo.CurrentCulture))

        End If

    End Function
    '**********************************************************************
    '* Subroutine:   SendMeterCorrectionFactor()                          *
    '*                                                                    *
    '* Inputs:       CorrectionFactor - correction factor to send to meter*
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:  This function sends the correction factor to the     *
    '*               meter.                                               *
    '*                                                                    *
    '**********************************************************************
    Public Sub SendMeterCorrectionFactor(ByVal CorrectionFactor As Double)

        ' Three decimals in the current culture's format, so 0.9876 becomes 0.988 where the
        ' separator is a point.
        SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_METER_CORRECTION_FACTOR & CorrectionFactor.ToString("F3") & Chr(13), MSG_TIMEOUT)

    End Sub


    '**********************************************************************
    '* Subroutine:   GetMeterCorrectionFactor()                           *
    '*                                                                    *
    '* Inputs:                                                            *
    '*                                                                    *
    '* Output:                                                            *
    '*                                                                    *
    '* Description:                                                       *
    '* Modifications: 9-20-14 Added to read meter correction              *
    '*                        factors.                                    *
    '* Notes:                                                             *
    '**********************************************************************
    Public Function GetMeterCorrectionFactor() As Boolean

        ' True means sent or queued; the value arrives through ProcessGetMeterCorrectionFactor.
        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_METER_CORRECTION_FACTOR & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("MeterCorrectionFactor", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function


    ''' <summary>
    ''' Test name, model and tool serial each end with a comma; the result text arrives through
    ''' ProcessSelectToolTestResponse.
    ''' </summary>
    Public Function SelectToolTest(ByRef TestName As String, ByRef SensorModel As String, ByRef ToolSerialNo As String) As Boolean

        Dim strData As String

        strData = Chr(10) & SELECT_TOOL_TEST & TestName & "," & SensorModel & "," & ToolSerialNo & "," & Chr(13)

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, strData, MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' The result text arrives through ProcessStartToolTestResponse.
    ''' </summary>
    Public Function StartToolTest() As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & START_TOOL_TEST & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function StopToolTest() As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & STOP_TOOL_TEST & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' The count arrives through ProcessGetNoOfToolTestDataPoints.
    ''' </summary>
    Public Function GetNoOfToolTestDataPoints() As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & GET_NO_OF_TOOL_TEST_DATA_POINTS & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendLTTSensorSelection(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SELECT_LTT_SENSOR & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, FormMain.ResMgr.GetString("Error1", Globalization.CultureInfo.CurrentCulture))
            Return (False)
        Else
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' This and the following setting senders put the integer after the letter as decimal digits.
    ''' False means TransmitData gave up after all retries, and the reply is checked by the matching
    ''' setting response routine.
    ''' </summary>
    Public Function SendMeterMode(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_METER_MODE & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Mode")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendMeterFilter(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_FILTER & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Filter")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendMeterUnits(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_UNITS & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Units")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    ''' <summary>
    ''' The mux position uses the longer 400 ms timeout.
    ''' </summary>
    Public Function SendMuxPosition(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_MUX_POSITION & intSetting.ToString & Chr(13), LONG_MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Mux Position")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendMeterDirection(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_DIRECTION & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Direction")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendMeterSensitivity(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_SENSITIVITY & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Sensitivity")
            Return (False)
        Else
            Return (True)
        End If

    End Function

    Public Function SendMeterMinFirstPeak(ByVal intSetting As Integer) As Boolean

        If Not SendData(m_intUSBHandles(m_intCurrentMeter), m_intCurrentMeter, Chr(10) & SET_MIN_FIRST_PEAK & intSetting.ToString & Chr(13), MSG_TIMEOUT) Then
            MsgBox(FormMain.ResMgr.GetString("NoResponseFromMeter", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, "Set Meter Min First Peak")
            Return (False)
        Else
            Return (True)
        End If

    End Function

End Module
