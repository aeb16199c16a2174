Imports System.IO.Ports
Imports System.Threading

Partial Public Class FormMain
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		' Must come first so the base Form is constructed before InitializeComponent touches it.
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.

	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Managed components are released only on an explicit Dispose. On the finalizer path
		' (disposing False) they may already have been finalized, so they are left alone.
		If disposing Then
			' Components is Nothing when the designer added no non-control components, so it is
			' checked before disposal.
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' Always called last so the base Form releases its window handle and child controls
		' whatever the disposing flag is.
		MyBase.Dispose(disposing)
	End Sub

	Public WithEvents TabToolTests As System.Windows.Forms.TabPage

	''' <summary>
	''' Shared, so every FormMain instance uses this one Database. It is built when the class is
	''' first used, before any form constructor body runs.
	''' </summary>
	Public Shared m_Database As Database = New Database()
	''' <summary>
	''' Starts as Nothing and is shared by all instances, so any use before something assigns it
	''' throws a NullReferenceException.
	''' </summary>
	Public Shared ResMgr As Resources.ResourceManager = Nothing
#End Region


#Region " Declarations "

	''' <summary>
	''' VB runs field initializers after MyBase.New and before InitializeComponent, so this flag is
	''' already True while the designer code sets up the controls.
	''' </summary>
	Public m_blnIgnoreChanges As Boolean = True

	Public m_blnDataLogging As Boolean = False                ' True if Remote Laptop Data Logging it turned On.
	Public m_blnMuxProgrammingEnabled As Boolean = False
	Public m_blnRealtimeRequested As Boolean = False

	''' <summary>
	''' Reading UserAppDataPath creates the folder if it is missing. Both directories default to
	''' that same per-user path, so tests and results share one folder until reassigned.
	''' </summary>
	Public m_strToolTestsDirectory As String = Application.UserAppDataPath
	Public m_strToolTestsResultsDirectory As String = Application.UserAppDataPath

	Public m_intLastMeterMode As Integer = 0

	Public m_blnRemoteToolTestInProgress As Boolean = False
	Public m_blnCfgMode As Boolean = False
	Public m_blnGarbemexVersion As Boolean = False

	''' <summary>
	''' These tab numbers are instance fields, not constants. Each form holds its own copy, and any
	''' code with access can change them after construction. They run 0 through 6, one distinct
	''' value per tab area.
	''' </summary>
	Public m_intToolTestTab As Integer = 0
	Public m_intAngleTestTab As Integer = 1
	Public m_intDataLoggingTab As Integer = 2
	Public m_intSensorCalTab As Integer = 3
	Public m_intMeterCalTab As Integer = 4
	Public m_intMeterCfgTab As Integer = 5
	Public m_intRemoteToolTestTab As Integer = 6

	Public m_blnReadingMeterSerialNo As Boolean = False
	Public m_blnWritingMeterSerialNo As Boolean = False

#End Region

End Class
