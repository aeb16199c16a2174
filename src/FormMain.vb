Imports System.Threading
Imports Iocomp.Classes
Imports System.Drawing.Printing
Imports Iocomp.Instrumentation.Standard

Partial Public Class FormMain

    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that handlers with a Handles clause bind to them.
    ''' Assigning a new control to one of these fields moves those handlers to the new instance and
    ''' detaches them from the old one. The Windows Forms designer rewrites this region, so hand
    ''' edits made here can be lost.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lblFirmwareVersion As System.Windows.Forms.Label
    ''' <summary>
    ''' MainMenu is not a control: it is attached through the form's Menu property, so it never
    ''' appears in the Controls collection, and docked or anchored controls are laid out in the
    ''' client area below its menu bar.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuFileAbout As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Menu item Click handlers run on the UI thread; if the exit handler calls Close, the form's
    ''' FormClosing and FormClosed events run just as for any other close, so cleanup placed in
    ''' those events also covers this path.
    ''' </summary>
    Friend WithEvents MenuFileExit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread through the message loop. A tick handler
    ''' can therefore update controls directly, but while it runs the form stops responding and the
    ''' other timers' ticks wait.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Timer2 ticks on the same UI thread as Timer1, so handlers of the two timers do not overlap
    ''' unless one of them pumps messages, for example through Application.DoEvents. Fields touched
    ''' by both handlers therefore need no lock against each other.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Text returns only the plain characters while Rtf returns the formatted markup, so assigning
    ''' to Text discards any formatting the box held before.
    ''' </summary>
    Friend WithEvents rtbInstructions As System.Windows.Forms.RichTextBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents lblSensorModel As System.Windows.Forms.Label
    Friend WithEvents lblFullScale As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 and SelectedItem is Nothing while no item is chosen, so code that maps
    ''' the chosen unit to a factor or table entry has to handle that case before indexing with it.
    ''' </summary>
    Friend WithEvents cbUnits As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The FarPoint grid and its sheet view are declared as separate fields, so code can reach the
    ''' sheet without going through the grid's sheet collection.
    ''' </summary>
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblSensorCalADCounts As System.Windows.Forms.Label
    Friend WithEvents LedCommunications As Iocomp.Instrumentation.Standard.Led
    Friend WithEvents lblOnline As System.Windows.Forms.Label
    Friend WithEvents lblOperator As System.Windows.Forms.Label
    Friend WithEvents EditStringOperatorID As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents lblSerialNo As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons turn each other off only within the same parent container, so which of these
    ''' exclude each other depends on where the designer places them, for instance inside the group
    ''' boxes declared further down.
    ''' </summary>
    Friend WithEvents rbBridge As System.Windows.Forms.RadioButton
    Friend WithEvents rbBrushless As System.Windows.Forms.RadioButton
    Friend WithEvents EditDoubleFullScale As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents btnPrintResults As System.Windows.Forms.Button
    ''' <summary>
    ''' Switching between two radio buttons raises CheckedChanged twice, once for the button turning
    ''' off and once for the one turning on. A handler shared by both must test Checked, or it runs
    ''' its work twice for one click.
    ''' </summary>
    Friend WithEvents rb2PointCalibration As System.Windows.Forms.RadioButton
    Friend WithEvents rb3PointCalibration As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' With ThreeState left False, Checked is the whole state; with ThreeState True, an
    ''' Indeterminate CheckState also reads as Checked = True.
    ''' </summary>
    Friend WithEvents chkAngleTransducer As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSensorCalTorque As System.Windows.Forms.Label
    Friend WithEvents DisplayStringTorque As Iocomp.Instrumentation.Standard.DisplayString
    ''' <summary>
    ''' Controls on a tab page that is not selected still exist and keep their values, but their
    ''' Visible property reads False until the page is shown, so Visible cannot tell whether a
    ''' control was hidden on purpose.
    ''' </summary>
    Friend WithEvents TabMeterCalibration As System.Windows.Forms.TabPage
    Friend WithEvents lblToolTestsMode As System.Windows.Forms.Label
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsUnits As System.Windows.Forms.Label
    Friend WithEvents cbToolTestUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsFilter As System.Windows.Forms.Label
    Friend WithEvents cbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsLowTolerance As System.Windows.Forms.Label
    Friend WithEvents EditDoubleLowTolerance As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleHighTolerance As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblToolTestsHighTolerance As System.Windows.Forms.Label
    Friend WithEvents lblToolTestsAutoClearMode As System.Windows.Forms.Label
    Friend WithEvents cbAutoClearMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsAutoClearTime As System.Windows.Forms.Label
    Friend WithEvents cbAutoClearTime As System.Windows.Forms.ComboBox
    Friend WithEvents gbFirstPeakMode As System.Windows.Forms.GroupBox
    Friend WithEvents lblToolTestsSensitivity As System.Windows.Forms.Label
    Friend WithEvents cbSensitivity As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsMinFirstPeak As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. Setting it outside that
    ''' range throws ArgumentOutOfRangeException, and under Option Strict it needs an explicit
    ''' conversion before it is used as an Integer or Double.
    ''' </summary>
    Friend WithEvents NumericUpDownMinFirstPeak As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblToolTestsDirection As System.Windows.Forms.Label
    Friend WithEvents cbDirection As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsSensorModel As System.Windows.Forms.Label
    Friend WithEvents lblToolTestsTestName As System.Windows.Forms.Label
    Friend WithEvents EditStringToolTestName As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents rtbToolTestComments As System.Windows.Forms.RichTextBox
    Friend WithEvents lblToolTestsComments As System.Windows.Forms.Label
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents EditStringSensorModel As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents EditStringToolTestsSensorModel As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents EditStringSensorSerialNo As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents lblToolTestsToolSerialNo As System.Windows.Forms.Label
    Friend WithEvents EditStringToolTestsToolSerialNo As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents EditStringMeterSerialNo As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents lblMeterSerialNo As System.Windows.Forms.Label
    Friend WithEvents lblMeterCalADCounts As System.Windows.Forms.Label
    Friend WithEvents FpSpread2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SheetView1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnPrintMeterCalResults As System.Windows.Forms.Button
    Friend WithEvents rtbMeterCalInstructions As System.Windows.Forms.RichTextBox
    Friend WithEvents DisplayStringMeterCalTorque As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblMeterCalTorque As System.Windows.Forms.Label
    Friend WithEvents btnStartMeterCal As System.Windows.Forms.Button
    Friend WithEvents TabSensorCalibration As System.Windows.Forms.TabPage
    Friend WithEvents btnSensorRead As System.Windows.Forms.Button
    Friend WithEvents TabDataLogging As System.Windows.Forms.TabPage
    Friend WithEvents Plot1 As Iocomp.Instrumentation.Plotting.Plot
    Friend WithEvents btnStartDataLogging As System.Windows.Forms.Button
    Friend WithEvents PlotToolBarStandard1 As Iocomp.Instrumentation.Plotting.PlotToolBarStandard
    ''' <summary>
    ''' Images are looked up by position. Removing or reordering an entry shifts the index of every
    ''' later image, so anything that refers to these images by ImageIndex then shows a different
    ''' picture.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PlotToolBarButton1 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton2 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton3 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton4 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton5 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton6 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton7 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton8 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton9 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton10 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton11 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton12 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton13 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton14 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton15 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton16 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton17 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton18 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton19 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton20 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton21 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents lblAveraging As System.Windows.Forms.Label
    Friend WithEvents SevenSegmentIntegerADCounts As Iocomp.Instrumentation.Standard.SevenSegmentInteger
    Friend WithEvents SevenSegmentIntegerMeterCalADCounts As Iocomp.Instrumentation.Standard.SevenSegmentInteger
    Friend WithEvents rbInternal As System.Windows.Forms.RadioButton
    Friend WithEvents btnMux As System.Windows.Forms.Button
    Friend WithEvents rbForceSensor As System.Windows.Forms.RadioButton
    Friend WithEvents rbTorqueSensor As System.Windows.Forms.RadioButton
    Friend WithEvents rbCompression As System.Windows.Forms.RadioButton
    Friend WithEvents rbBoth As System.Windows.Forms.RadioButton
    Friend WithEvents rbTension As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A GroupBox is a container, so the radio buttons inside one box form a single exclusive set
    ''' apart from those in other boxes. Moving a button to another box changes which buttons it
    ''' turns off.
    ''' </summary>
    Friend WithEvents gbSensorType As System.Windows.Forms.GroupBox
    Friend WithEvents gbCalibrationType As System.Windows.Forms.GroupBox
    Friend WithEvents gbTorqueSensorType As System.Windows.Forms.GroupBox
    Friend WithEvents cbToolTestSensorType As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsSensorType As System.Windows.Forms.Label
    Friend WithEvents btnRealtime As System.Windows.Forms.Button
    Friend WithEvents TabMeterConfiguration As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ItemCheck is raised before an item's state changes, so inside that handler GetItemChecked
    ''' and CheckedItems still show the old state and the new one is in e.NewValue. Code that reads
    ''' the list to build a configuration must account for this.
    ''' </summary>
    Friend WithEvents CheckedListBoxMeterCfg As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSendCfg As System.Windows.Forms.Button
    Friend WithEvents btnReadCfg As System.Windows.Forms.Button
    Friend WithEvents chkResultsComments As System.Windows.Forms.CheckBox
    Friend WithEvents btnReadSensorModel As System.Windows.Forms.Button
    Friend WithEvents btnCalReadSensorModel As System.Windows.Forms.Button
    Friend WithEvents lblSensorCalInterval As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the first-peak setting, Value is a Decimal limited to Minimum through Maximum.
    ''' Writing a stored interval that lies outside that range into Value throws instead of
    ''' clamping, so a value read from a file has to be checked or clamped first.
    ''' </summary>
    Friend WithEvents NumericUpDownSensorCalInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnUpdateCalInterval As System.Windows.Forms.Button
    ''' <summary>
    ''' Like the other tab pages, this page and its child controls are created with the form. Its
    ''' group boxes for the angle setup, torque-plus-angle, bolt-audit and spindle-audit settings
    ''' keep their values while another tab is selected.
    ''' </summary>
    Friend WithEvents TabAngleTests As System.Windows.Forms.TabPage
    Friend WithEvents gbSpindleAuditMode As System.Windows.Forms.GroupBox
    Friend WithEvents gbBoltAuditMode As System.Windows.Forms.GroupBox
    Friend WithEvents EditDoubleBoltAuditFinalThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblBoltAuditFinalThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleBoltAuditInitialThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblBoltAuditInitialThreshold As System.Windows.Forms.Label
    Friend WithEvents gbAngleSetup As System.Windows.Forms.GroupBox
    Friend WithEvents cbAngleEncoder As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsAngleSetupAngleEncoder As System.Windows.Forms.Label
    Friend WithEvents lblToolTestsAngleSetupAngleThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleAngleSetupAngleThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents cbAnglePolarity As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsAngleSetupAnglePolarity As System.Windows.Forms.Label
    Friend WithEvents gbTAMode As System.Windows.Forms.GroupBox
    Friend WithEvents cbAllowAngleRatchet As System.Windows.Forms.ComboBox
    Friend WithEvents lblToolTestsAllowAngleRatchet As System.Windows.Forms.Label
    Friend WithEvents EditDoubleTA_TorqueThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblToolTestsTorqueThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleTA_AngleThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblToolTestsTAModeAngleThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleSpindleAuditInitialTorqueThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblSpindleAuditInitialThreshold As System.Windows.Forms.Label
    Friend WithEvents lblSpindleAuditHighAngleThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleSpindleAuditHighAngleThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblSpindleAuditLowAngleThreshold As System.Windows.Forms.Label
    Friend WithEvents EditDoubleSpindleAuditLowAngleThreshold As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label5 As System.Windows.Forms.Label
#End Region


    ''' <summary>
    ''' The name begins with a backslash, so it has to be joined to a folder path by plain
    ''' concatenation. Path.Combine treats a second argument that starts with a separator as rooted
    ''' and drops the folder.
    ''' </summary>
    Private Const CFG_FILENAME As String = "\Cytavex Torque Meter.cfg"
    ''' <summary>
    ''' These mode codes are public so other forms can compare against them, and each value must
    ''' stay distinct. Zero is also the default of any Integer field that has not been set, so an
    ''' unset mode reads as PEAK_MODE.
    ''' </summary>
    Public Const PEAK_MODE As Integer = 0
    ''' <summary>
    ''' The mode codes run from 0 through 5 in steps of one. A stored mode outside that range, such
    ''' as 6 or -1, equals none of them, so a Select Case over these constants reaches only its Case
    ''' Else, or nothing if it has none.
    ''' </summary>
    Public Const FIRST_PEAK_MODE As Integer = 1
    Public Const AUDIT_MODE As Integer = 2
    Public Const TORQUE_PLUS_ANGLE_MODE As Integer = 3
    Public Const BOLT_AUDIT_MODE As Integer = 4
    ''' <summary>
    ''' Because the codes are consecutive from zero, a mode can index a six-entry array directly,
    ''' for example entry 5 for SPINDLE_AUDIT_MODE. Adding a mode means giving it the next free
    ''' value, 6, and keeping such tables in step with it.
    ''' </summary>
    Public Const SPINDLE_AUDIT_MODE As Integer = 5

    ''' <summary>
    ''' This stays Nothing until a FormRealtime instance is assigned. Any member access before that
    ''' raises a NullReferenceException.
    ''' </summary>
    Public m_frmRealtime As FormRealtime

End Class
