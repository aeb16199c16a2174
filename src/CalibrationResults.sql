-- The calibration results database: the table that Database.AddResultsRecord inserts into.
CREATE TABLE CalibrationData (
    TimeOfCalibration TEXT,
    OperatorID TEXT,
    SensorModel TEXT,
    SerialNo TEXT,
    Range TEXT,
    Units TEXT,
    PosSlope1 TEXT,
    PosOffset1 TEXT,
    PosSlope2 TEXT,
    PosOffset2 TEXT,
    PosBreakpoint TEXT,
    NegSlope1 TEXT,
    NegOffset1 TEXT,
    NegSlope2 TEXT,
    NegOffset2 TEXT,
    NegBreakpoint TEXT,
    PosDeadband TEXT,
    NegDeadband TEXT
);
