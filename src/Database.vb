' Collects one calibration result through write-only properties and appends it as a row to the
' CalibrationData table of an Access database file in the user's application data folder. Callers
' set the properties first, then call AddResultsRecord. That method builds a parameterized INSERT,
' binds the stored values in column order, opens the connection and executes the insert. A
' property not set before the call is written as its default: an empty string for text, zero for
' numbers. Failures are shown to the user in a warning box and reported as False rather than
' thrown.
Imports System.Data.OleDb

Public Class Database

    ''' <summary>
    ''' VB strings do not treat the backslash as an escape character, so both backslashes stay in
    ''' the name, which is appended directly after Application.UserAppDataPath.
    ''' </summary>
    Private Const DATABASE_NAME As String = "\\Calibration Results.mdb"

    ''' <summary>
    ''' These fields carry one record from the setters to AddResultsRecord; nothing clears them
    ''' after an insert, so a later call reuses any value that was not set again.
    ''' </summary>
    Private m_strTimeStamp As String
    Private m_strOperatorID As String
    Private m_strSensorModel As String
    Private m_strSerialNo As String
    Private m_dblRange As Double
    Private m_strUnits As String
    ''' <summary>
    ''' Each direction, positive and negative, has two slope/offset pairs plus an integer
    ''' breakpoint, stored and written exactly as supplied.
    ''' </summary>
    Private m_dblPosSlope1 As Double
    Private m_dblPosOffset1 As Double
    Private m_dblPosSlope2 As Double
    Private m_dblPosOffset2 As Double
    Private m_intPosBreakpoint As Integer
    Private m_dblNegSlope1 As Double
    Private m_dblNegOffset1 As Double
    Private m_dblNegSlope2 As Double
    Private m_dblNegOffset2 As Double
    Private m_intNegBreakpoint As Integer
    Private m_intPosDeadband As Integer
    Private m_intNegDeadband As Integer


    ''' <summary>
    ''' Every setter stores its value unchecked; no value can be read back, so this class only feeds
    ''' the insert.
    ''' </summary>
    Public WriteOnly Property TimeStamp() As String
        Set(ByVal value As String)
            m_strTimeStamp = value
        End Set
    End Property

    Public WriteOnly Property OperatorID() As String
        Set(ByVal value As String)
            m_strOperatorID = value
        End Set
    End Property

    Public WriteOnly Property SensorModel() As String
        Set(ByVal value As String)
            m_strSensorModel = value
        End Set
    End Property

    Public WriteOnly Property SerialNo() As String
        Set(ByVal value As String)
            m_strSerialNo = value
        End Set
    End Property

    Public WriteOnly Property Range() As Double
        Set(ByVal value As Double)
            m_dblRange = value
        End Set
    End Property

    Public WriteOnly Property Units() As String
        Set(ByVal value As String)
            m_strUnits = value
        End Set
    End Property

    Public WriteOnly Property PosSlope1() As Double
        Set(ByVal value As Double)
            m_dblPosSlope1 = value
        End Set
    End Property

    Public WriteOnly Property PosOffset1() As Double
        Set(ByVal value As Double)
            m_dblPosOffset1 = value
        End Set
    End Property

    Public WriteOnly Property PosSlope2() As Double
        Set(ByVal value As Double)
            m_dblPosSlope2 = value
        End Set
    End Property

    Public WriteOnly Property PosOffset2() As Double
        Set(ByVal value As Double)
            m_dblPosOffset2 = value
        End Set
    End Property

    Public WriteOnly Property PosBreakpoint() As Integer
        Set(ByVal value As Integer)
            m_intPosBreakpoint = value
        End Set
    End Property

    Public WriteOnly Property NegSlope1() As Double
        Set(ByVal value As Double)
            m_dblNegSlope1 = value
        End Set
    End Property

    Public WriteOnly Property NegOffset1() As Double
        Set(ByVal value As Double)
            m_dblNegOffset1 = value
        End Set
    End Property

    Public WriteOnly Property NegSlope2() As Double
        Set(ByVal value As Double)
            m_dblNegSlope2 = value
        End Set
    End Property

    Public WriteOnly Property NegOffset2() As Double
        Set(ByVal value As Double)
            m_dblNegOffset2 = value
        End Set
    End Property

    Public WriteOnly Property NegBreakpoint() As Integer
        Set(ByVal value As Integer)
            m_intNegBreakpoint = value
        End Set
    End Property

    Public WriteOnly Property PosDeadband() As Integer
        Set(ByVal value As Integer)
            m_intPosDeadband = value
        End Set
    End Property

    Public WriteOnly Property NegDeadband() As Integer
        Set(ByVal value As Integer)
            m_intNegDeadband = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the insert executed without an exception; on any failure it shows a
    ''' message box and returns False.
    ''' </summary>
    Public Function AddResultsRecord() As Boolean
        ' Construct the connection to the database
        Dim strConnectString As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                         "Data Source=" & Application.UserAppDataPath & DATABASE_NAME
        Dim objDBConnect As OleDbConnection
        Dim objDBCommand As OleDbCommand

        Dim strInsertCommand As String

        ' Build up the insert SQL command string
        strInsertCommand = "INSERT INTO CalibrationData("
        strInsertCommand &= "TimeOfCalibration,"
        strInsertCommand &= "OperatorID,"
        strInsertCommand &= "SensorModel,"
        strInsertCommand &= "SerialNo,"
        strInsertCommand &= "Range,"
        strInsertCommand &= "Units,"
        strInsertCommand &= "PosSlope1,"
        strInsertCommand &= "PosOffset1,"
        strInsertCommand &= "PosSlope2,"
        strInsertCommand &= "PosOffset2,"
        strInsertCommand &= "PosBreakpoint,"
        strInsertCommand &= "NegSlope1,"
        strInsertCommand &= "NegOffset1,"
        strInsertCommand &= "NegSlope2,"
        strInsertCommand &= "NegOffset2,"
        strInsertCommand &= "NegBreakpoint,"
        strInsertCommand &= "PosDeadband,"
        strInsertCommand &= "NegDeadband"
        strInsertCommand &= ") "

        strInsertCommand &= "VALUES ("

        ' OleDb binds by position, not by name, so these 18 markers take the parameters in the
        ' order they are added below; adding a column means adding its name, a marker and an
        ' AddWithValue call, all at the same position.
        strInsertCommand &= "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?"

        strInsertCommand &= ")"

        ' Create the database connection object
        Try
            ' The constructor only takes the connection string and does not touch the file, so a
            ' missing or locked database surfaces later, at Open in the second Try.
            objDBConnect = New OleDbConnection(strConnectString)
        Catch ex As Exception
            MessageBox.Show(String.Format("Failed to create calibration results database connection." & vbCrLf & "{0}", _
                           ex.Message), "Add Results Record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        ' Insert a new record into the database
        Try
            ' Create a database command on the connection using our update query
            objDBCommand = New OleDbCommand(strInsertCommand, objDBConnect)
            ' Supply the values in column order
            objDBCommand.Parameters.AddWithValue("@TimeOfCalibration", m_strTimeStamp & "")
            ' Concatenating "" turns a Nothing string into an empty string, so an unset text
            ' property is stored as "" and is never passed as Nothing.
            objDBCommand.Parameters.AddWithValue("@OperatorID", m_strOperatorID & "")
            objDBCommand.Parameters.AddWithValue("@SensorModel", m_strSensorModel & "")
            objDBCommand.Parameters.AddWithValue("@SerialNo", m_strSerialNo & "")
            ' Every value is bound as a string, leaving conversion to the column type to the
            ' database; ToString and String.Format use the current culture, so the decimal
            ' separator follows the machine's regional settings.
            objDBCommand.Parameters.AddWithValue("@Range", m_dblRange.ToString())
            objDBCommand.Parameters.AddWithValue("@Units", m_strUnits & "")
            ' F10 gives fixed-point text with ten decimals: 0.000123456789123 becomes
            ' "0.0001234568" and 1.5E-12 becomes "0.0000000000", so precision beyond ten places is
            ' rounded away.
            objDBCommand.Parameters.AddWithValue("@PosSlope1", String.Format("{0:F10}", m_dblPosSlope1))
            objDBCommand.Parameters.AddWithValue("@PosOffset1", String.Format("{0:F10}", m_dblPosOffset1))
            objDBCommand.Parameters.AddWithValue("@PosSlope2", String.Format("{0:F10}", m_dblPosSlope2))
            objDBCommand.Parameters.AddWithValue("@PosOffset2", String.Format("{0:F10}", m_dblPosOffset2))
            ' Integers need no rounding, so plain ToString keeps the full value, e.g. -250 becomes
            ' "-250".
            objDBCommand.Parameters.AddWithValue("@PosBreakpoint", m_intPosBreakpoint.ToString())
            objDBCommand.Parameters.AddWithValue("@NegSlope1", String.Format("{0:F10}", m_dblNegSlope1))
            objDBCommand.Parameters.AddWithValue("@NegOffset1", String.Format("{0:F10}", m_dblNegOffset1))
            objDBCommand.Parameters.AddWithValue("@NegSlope2", String.Format("{0:F10}", m_dblNegSlope2))
            objDBCommand.Parameters.AddWithValue("@NegOffset2", String.Format("{0:F10}", m_dblNegOffset2))
            objDBCommand.Parameters.AddWithValue("@NegBreakpoint", m_intNegBreakpoint.ToString())
            objDBCommand.Parameters.AddWithValue("@PosDeadband", m_intPosDeadband.ToString())
            objDBCommand.Parameters.AddWithValue("@NegDeadband", m_intNegDeadband.ToString())
            ' Open the database
            objDBConnect.Open()
            ' Execute the update command
            objDBCommand.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(String.Format("Failed to update calibration results database." & vbCrLf & "{0}", _
                           ex.Message), "Add Results Record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            ' Finally runs on success and also when the Catch returns False, so the connection is
            ' closed in both cases; closing a connection that never opened does nothing.
            objDBConnect.Close()
        End Try

        ' Reached only after ExecuteNonQuery returned; the count of affected rows is not checked.
        Return True

    End Function

End Class
