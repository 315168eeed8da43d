''' <summary>
''' Trace levels that error handlers compare with GS.Level. Both members equal TraceLevel.Error.
''' </summary>
Public Enum DebugLevel
    errors = 1
End Enum

Public Enum EventLevel
    Trace = 1
End Enum
